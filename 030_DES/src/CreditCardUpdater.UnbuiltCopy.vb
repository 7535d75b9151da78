' Runs the credit card updater service inside the shared service framework. The properties give
' the framework this service's fixed identity, texts and flags, and the import, parsing and table
' overrides produce nothing for this service. The real work is in UpdateCreditCards. It shows an
' options dialog, creates the PayCloud COM object and runs it under a progress form. It then
' builds a report object from the dialog choices and the registration counts, and prints or
' previews that report. VersionCheck is a separate gate that reads the session's version info and
' tells the user when the release is too old.
Imports Eltelix.PIA.RE7.BBInterfaces
Imports System.Windows.Forms

Friend Class CreditCardUpdater
    Inherits Service

#Region "Constructor"

    ''' <summary>
    ''' The session context is only forwarded to the base class, and _sc, read further down, is not
    ''' declared in this class.
    ''' </summary>
    Public Sub New(ByVal sc As IBBSessionContext)
        MyBase.New(sc)
    End Sub

#End Region

#Region "Service properties"

    '''<summary>Abbreviation for service.  Used as the first part of services change code.</summary>
    Public Overrides ReadOnly Property Abbreviation() As String
        Get
            Return "CCU"
        End Get
    End Property

    '''<summary>Indicates whether or not control report has footnotes</summary>
    Protected Overrides ReadOnly Property ControlReportHasFootnotes() As Boolean
        Get
        End Get
    End Property

    '''<summary>Type of values provided for the value in the control report</summary>
    Protected Overrides ReadOnly Property ControlReportValueHasType() As Boolean
        Get
        End Get
    End Property

    '''<summary>Name of the value in the control report</summary>
    Protected Overrides ReadOnly Property ControlReportValueName() As String
        Get
            Return String.Empty
        End Get
    End Property


    Public Overrides ReadOnly Property ExpectedTimeToProcessText() As String
        Get
            Return "You can expect updates approximately once a month."
        End Get
    End Property


    '''<summary>Context-sensitive help</summary>
    Default Public Overrides ReadOnly Property HelpContextId(ByVal context As Common.HelpContext) As Integer
        Get
        End Get
    End Property


    '''<summary>Service identifier</summary>
    Public Overrides ReadOnly Property Id() As Common.ServiceId
        Get
            Return Common.ServiceId.CreditCardUpdater
        End Get
    End Property

#End Region


#Region "Service overrides"

    ''' <summary>
    ''' The body is empty, so an imported row changes nothing and the ByRef report argument comes
    ''' back exactly as the caller passed it.
    ''' </summary>
    Protected Overrides Sub ImportRow(ByVal data As System.Data.DataRow, ByRef report As Service.ControlReportValues, ByVal reportOnly As Boolean)

    End Sub

    Public Overrides ReadOnly Property IncludeEmail() As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property IncludePhone() As Boolean
        Get
            Return False
        End Get
    End Property

    '''<summary>Bitmask used to identify valid key indicators</summary>
    Public Overrides ReadOnly Property KeyIndicatorMask() As Integer
        Get
        End Get
    End Property

    '''<summary>Load the rows in the table tag for the update page</summary>
    Protected Overrides Sub LoadTable(ByVal writer As System.IO.StreamWriter, ByRef rowsAdded As Integer)

    End Sub

    '''<summary>Url of more text file</summary>
    Public Overrides ReadOnly Property MoreInfoUrl() As String
        Get
            Return "www.provider.example/creditcardupdater"
        End Get
    End Property

    '''<summary>Name of service</summary>
    Public Overrides ReadOnly Property Name() As String
        Get
            Return "Credit Card Updater"
        End Get
    End Property

    ''' <summary>
    ''' No Return is reached, so VB gives the Boolean default: the function always returns False and
    ''' leaves the table untouched.
    ''' </summary>
    Public Overrides Function ParseResponseData(ByVal file As String, ByRef data As System.Data.DataTable) As Boolean

    End Function

    Public Overrides ReadOnly Property ReportTitle() As String
        Get
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Every row gets the same empty id, so rows cannot be told apart by id.
    ''' </summary>
    Protected Overrides Function RowId(ByVal data As System.Data.DataRow) As String
        Return String.Empty
    End Function

    '''<summary>Indicates whether or not deceased addresses can be shown</summary>
    Public Overrides ReadOnly Property ShowDeceased() As Boolean
        Get
        End Get
    End Property

    '''<summary>Indicates whether or not service supports the Checkup Request type</summary>
    Public Overrides ReadOnly Property SupportsCheckup() As Boolean
        Get
            Return False
        End Get
    End Property

    '''<summary>Text displayed on Create Request page</summary>
    Public Overrides ReadOnly Property Text() As String
        Get
            Return "To help keep credit card data accurate, Eltelix Merchant Services partners with several card providers to provide a premium credit card updater service available to clients using Eltelix Merchant Services. When your organization subscribes to this service, credit card date for your recurring gifts is analyzed each month to identify expired or out-of-date credit card information. Credit Card Updater provides new card numbers and expiration dates when available."
        End Get
    End Property

    '''<summary>Text displayed when requesting updates (and as menu item when processing updates)</summary>
    Public Overrides ReadOnly Property UpdateLinkText() As String
        Get
            Return "Update Credit Cards"
        End Get
    End Property

    ''' <summary>
    ''' An example: base 793 with patch 6 fails both tests, shows the message and returns False.
    ''' Base 793 with patch 7 passes the first test, and base 794 passes the second whatever the
    ''' patch. And and Or do not short-circuit, so VersionInfo is read for every operand each time.
    ''' </summary>
    Public Function VersionCheck() As Boolean
        If (_sc.VersionInfo(BBVersionInfo.bbviReBase) = 793 And _sc.VersionInfo(BBVersionInfo.bbviPatchData) >= 7) Or
                (_sc.VersionInfo(BBVersionInfo.bbviReBase) > 793) Then
            'continue, we have a release
            Return True
        Else
            'not on a major release, exit
            MsgBox("Credit Card Updater requires The Raiser's Edge version 7.93 Patch 7 or higher", MsgBoxStyle.OkOnly, _sc.MsgBoxCaption)
            Return False
        End If

    End Function

    Public Sub UpdateCreditCards()
        Dim canceled As Boolean = False
        ' Catch ex stores the exception in this variable instead of rethrowing it, so that the
        ' Finally block can release the COM objects first.
        Dim ex As Exception = Nothing
        Dim ccuQuery As Eltelix.PIA.RE7.BBInterfaces.IBBPayCloud = Nothing
        Dim ccuReport As Eltelix.PIA.RE7.BBInterfaces.IBBReportInstance = Nothing
        Dim form As CreditCardUpdaterForm = Nothing
        Try
            form = New CreditCardUpdaterForm(Me)
            Common.CenterFormOnMain(_sc, form)
            form.ShowDialog()
            ' If the dialog was cancelled, no COM object is created and the method returns
            ' normally without raising an exception.
            If Not form.Canceled Then

                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

                ' The object is created by its ProgID through the session, so it is late-bound and
                ' must be released by hand in Finally.
                ccuQuery = CType(Common.CreateInSameApartment(_sc, "ReLibB7.CPayCloud"), IBBPayCloud)
                ccuQuery.Init(_sc, "", "", "")
                Common.ShowProgressForm(_sc, ccuQuery, "Update Credit Cards", "Initializing...", True)

                ccuReport = CType(Common.CreateInSameApartment(_sc, "RepBo18_7.CCreditCardUpdaterReport"), IBBReportInstance)
                ccuReport.Init(_sc, False)
                ' The report's specific parameters 1 to 4 are filled in order: the dialog's
                ' output-query choice, the registered and deregistered counts from the PayCloud
                ' object, and the dialog's attribute choice.
                ccuReport.ParametersReportSpecific(1) = form.CreateOutputQueries
                ccuReport.ParametersReportSpecific(2) = ccuQuery.CreditCardUpdaterNumRegistered()
                ccuReport.ParametersReportSpecific(3) = ccuQuery.CreditCardUpdaterNumDeregistered()
                ccuReport.ParametersReportSpecific(4) = form.AddAttributes

                ' The wait cursor covers only the object setup, and it is cleared before any print
                ' or preview window appears.
                System.Windows.Forms.Cursor.Current = Cursors.Default

                ' The report is only processed when the user asked for a control report, and then
                ' it is printed or previewed, never both.
                If form.CreateControlReport Then
                    If form.PrintControlReport Then
                        ccuReport.Process(EReR_ProcessOptions.bbROPprint, True, _sc.MainForm)
                    Else ' Preview
                        ccuReport.Process(EReR_ProcessOptions.bbROPpreview, True, _sc.MainForm)
                    End If
                End If
            End If

        Catch ex
            ' Exception is passed to caller
        Finally
            ' Each object is null-checked, because an exception may come before it was assigned.
            ' CloseDown runs before ReleaseComObject, so the object is shut down while the
            ' reference is still live.
            If (Not ccuQuery Is Nothing) Then
                ccuQuery.CloseDown()
                Runtime.InteropServices.Marshal.ReleaseComObject(ccuQuery)
            End If
            ccuQuery = Nothing
            If (Not ccuReport Is Nothing) Then
                ccuReport.CloseDown()
                Runtime.InteropServices.Marshal.ReleaseComObject(ccuReport)
            End If
            ccuReport = Nothing
            If (form IsNot Nothing) Then
                form.Dispose()
            End If
            ' The cursor is reset here as well, so a failure during setup does not leave the wait
            ' cursor showing.
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
            ' The stored exception is thrown only after all cleanup has finished, so the caller
            ' sees the failure with every object already released.
            If (ex IsNot Nothing) Then
                Throw (ex)
            ElseIf (canceled = True) Then
                Throw (New Common.ProcessCanceledException())
            End If
        End Try
    End Sub
 
#End Region

End Class
