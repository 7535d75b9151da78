' Supplies a service whose overrides mostly return empty strings, False or zero and whose
' row-import and table-loading hooks do nothing, so its real work happens in UpdateCreditCards.
' That method shows a parameters dialog and, unless it is canceled, creates a payment COM object,
' initializes it and hands it to a progress form. It then creates a report COM object, passes it
' the dialog choices and the service's registered and deregistered counts, and processes it if the
' user asked for a control report. VersionCheck lets callers refuse to run this on too old a
' session version.
Imports Eltelix.PIA.RE7
Imports Eltelix.PIA.RE7.BBInterfaces
Imports WinForms = System.Windows.Forms
Imports Eltelix.PIA.RE7.RepBo18
Imports Eltelix.PIA.RE7.RELibB
Imports System.IO


Friend Class CreditCardUpdater
  Inherits Service

  Public Sub New(ByVal sc As IBBSessionContext)
    MyBase.New(sc)
  End Sub
  ''' <summary>
  ''' Like the other empty or False overrides here, this supplies nothing for row-level import; the
  ''' service's output comes from the report built in UpdateCreditCards.
  ''' </summary>
  Public Overrides ReadOnly Property Abbreviation() As String
    Get
      Return ""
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
      Return String.Empty
    End Get
  End Property

  Protected Overrides Sub ImportRow(ByVal data As DataRow, ByRef report As ControlReportValues, ByVal reportOnly As Boolean)
    ' Not applicable
  End Sub

  Public Overrides ReadOnly Property IncludePhone() As Boolean
    Get
      Return False
    End Get
  End Property

  Public Overrides ReadOnly Property IncludeEmail() As Boolean
    Get
      Return False
    End Get
  End Property

  Protected Overrides Sub LoadTable(ByVal writer As StreamWriter, ByRef rowsAdded As Integer)
    ' Not applicable
  End Sub

  Public Overrides ReadOnly Property MoreInfoUrl() As String
    Get
      Return "www.vendor.example/creditcardupdater"
    End Get
  End Property

  Public Overrides ReadOnly Property Name() As String
    Get
      Return "Credit Card Updater"
    End Get
  End Property

  Public Overrides Function ParseResponseData(ByVal file As String, ByRef data As System.Data.DataTable) As Boolean
    'only utilize percision update so not applicable
  End Function

  Public Overrides ReadOnly Property ReportTitle() As String
    Get
      Return ""
    End Get
  End Property

  Protected Overrides Function RowId(ByVal data As System.Data.DataRow) As String
    Return ""
  End Function

  Public Overrides ReadOnly Property ShowDeceased() As Boolean
    Get
      Return False
    End Get
  End Property

  Public Overrides ReadOnly Property SupportsCheckup() As Boolean
    Get
      Return False
    End Get
  End Property

  Public Overrides ReadOnly Property Text() As String
    Get
      Return "To help keep credit card data accurate, Eltelix Merchant Services partners with several card providers to provide a premium credit card updater service available to clients using Eltelix Merchant Services. When your organization subscribes to this service, credit card date for your recurring gifts is analyzed each month to identify expired or out-of-date credit card information. Credit Card Updater provides new card numbers and expiration dates when available."
    End Get
  End Property

  Public Overrides ReadOnly Property UpdateLinkText() As String
    Get
      Return "Update Credit Cards"
    End Get
  End Property

  Public Overrides ReadOnly Property KeyIndicatorMask() As Integer
    Get
      Return 0
    End Get
  End Property

  ''' <summary>
  ''' Passes when the patch is exactly 793 with a release of 7 or more, or when the patch is above
  ''' 793 whatever the release, since VB evaluates And before Or. For example, patch 793 with
  ''' release 6 fails and shows the message box, while patch 794 with release 0 passes. The result
  ''' is returned by assigning to the function name.
  ''' </summary>
  Public Function VersionCheck() As Boolean
    Dim BuildNumber As Integer = _sc.VersionInfo(BBVersionInfo.BBVI_PATCH)
    Dim MajorRelease As Integer = _sc.VersionInfo(BBVersionInfo.BBVI_RELEASE)

    'see if we possess the correct version to run Credit Card Updater
    If (BuildNumber = 793) And (MajorRelease >= 7) Or (BuildNumber > 793) Then
      VersionCheck = True
    Else
      MsgBox("Credit Card Updater requires The Raiser's Edge version 7.93 Patch 7 or higher", MsgBoxStyle.OkOnly, _sc.MsgBoxCaption)
      VersionCheck = False
    End If

  End Function
  Public Overrides ReadOnly Property ExpectedTimeToProcessText() As String
    Get
      Return "You can expect updates approximately once a month."
    End Get
  End Property
  Default Public Overrides ReadOnly Property HelpContextId(ByVal context As Common.HelpContext) As Integer
    Get

      Return 0

    End Get
  End Property
  Public Overrides ReadOnly Property Id() As Common.ServiceId
    Get
      Return Common.ServiceId.CreditCardUpdater
    End Get
  End Property
  ''' <summary>
  ''' Runs the whole update in one pass: dialog, payment object, progress form, report. Both COM
  ''' objects are created inside the Try so the Finally can close and release whichever ones exist,
  ''' even when a later step throws.
  ''' </summary>
  Public Sub UpdateCreditCards()
    Dim canceled As Boolean
    Dim caughtException As Exception = Nothing
    Dim payCloudService As BBInterfaces.IBBPayCloud = Nothing
    Dim ccuReport As BBInterfaces.IBBReportInstance = Nothing

    Try
      Using frmUpdateParameters As CreditCardUpdaterForm = New CreditCardUpdaterForm(Me)
        Common.CenterFormOnMain(_sc, frmUpdateParameters)
        ' ShowDialog blocks until the form closes. If it was canceled nothing else runs, and the
        ' Using block disposes the form on every path.
        frmUpdateParameters.ShowDialog()
        If Not frmUpdateParameters.Canceled Then

          ' Set the mouse pointer to an hourglass/sand timer.
          WinForms.Cursor.Current = WinForms.Cursors.WaitCursor

          ' create PayCloud object.
          payCloudService = CType(Common.CreateInSameApartment(_sc, "ReLibB7.CPayCloud"), BBInterfaces.IBBPayCloud)
          ' The service is initialized before it goes to the progress form, and its counts are
          ' read only after ShowProgressForm returns.
          payCloudService.Init(_sc, "", "", "")
          Common.ShowProgressForm(_sc, payCloudService, "Update Credit Cards", "Initializing...", True)

          ccuReport = CType(Common.CreateInSameApartment(_sc, "RepBo18_7.CCreditCardUpdaterReport"), BBInterfaces.IBBReportInstance)

          ccuReport.Init(_sc, False)
          ' Slots 1 to 4 take the output-queries choice, the registered count, the deregistered
          ' count and the add-attributes choice, in that order.
          ccuReport.ParametersReportSpecific(1) = frmUpdateParameters.CreateOutputQueries
          ccuReport.ParametersReportSpecific(2) = payCloudService.CreditCardUpdaterNumRegistered
          ccuReport.ParametersReportSpecific(3) = payCloudService.CreditCardUpdaterNumDeregistered
          ccuReport.ParametersReportSpecific(4) = frmUpdateParameters.AddAttributes

          ' Set the mouse pointer back to normal
          WinForms.Cursor.Current = WinForms.Cursors.Default

          ' The report is processed only if a control report was requested; printing uses the
          ' NOPREVIEW option, otherwise the plain PRINTUI option is used.
          If frmUpdateParameters.CreateControlReport Then
            If frmUpdateParameters.PrintControlReport Then
              ccuReport.Process(ERER_PROCESSOPTIONS.EReR_ProcessOptions_PRINTUI_NOPREVIEW, True, _sc.MainForm)
            Else
              ccuReport.Process(ERER_PROCESSOPTIONS.EReR_ProcessOptions_PRINTUI, True, _sc.MainForm)
            End If
          End If
        End If
      End Using
    Catch ex As Exception
      ' The exception is held rather than rethrown here so the COM objects are released and the
      ' cursor reset before it propagates from the Finally.
      caughtException = ex
    Finally
      If payCloudService IsNot Nothing Then
        payCloudService.CloseDown()
        ' Releasing the wrapper right after CloseDown drops the COM reference now instead of
        ' waiting for garbage collection.
        Marshal.ReleaseComObject(payCloudService)
      End If
      payCloudService = Nothing
      If ccuReport IsNot Nothing Then
        ccuReport.CloseDown()
        Marshal.ReleaseComObject(ccuReport)
      End If
      ccuReport = Nothing

      ' Set the mouse pointer back to normal
      WinForms.Cursor.Current = WinForms.Cursors.Default

      If caughtException IsNot Nothing Then
        Throw caughtException
      End If

      If canceled Then
        Throw New Common.ProcessCanceledException()
      End If
    End Try
  End Sub
End Class
