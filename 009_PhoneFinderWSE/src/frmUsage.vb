' Shows the PhoneFinder site's usage: its valid-from and valid-to dates, the number of searches
' and those still available. The constructor reads these once through getSiteInformation, on a
' CPhoneFinderClass passed in or on one built around a new service client. Load then puts them in
' the labels.
Partial Friend Class frmUsage
    Inherits System.Windows.Forms.Form

#Region " Implementation "

#Region " Class Declarations "

#Region " Private Objects "

    Private moSC As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext
    Private moPF As CPhoneFinderClass

#End Region

#Region " Private Properties "

    Private moProps As CPhoneFinderPropertyBag

#End Region

#Region " Private Variables "

    Private msValidFrom As String
    Private msValidTo As String
    Private miNumRecs As Integer
    Private miNumRecsRemaining As Integer

#End Region

#End Region

#Region " Open Sub New "

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    Public Sub New(ByVal oSC As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext, Optional ByRef oPF As CPhoneFinderClass = Nothing)
        MyClass.New()

        Dim bLocalOPF As Boolean
        Dim oWS As PhoneFinder.CPhoneFinder = Nothing

        moSC = oSC

        moProps = New CPhoneFinderPropertyBag(moSC)

        ' A caller's CPhoneFinderClass is used as it is; otherwise a client is built with default
        ' credentials, a cookie container and the URL from getServiceURL.
        If Not (oPF Is Nothing) Then
            moPF = oPF
        Else
            oWS = New PhoneFinder.CPhoneFinder
            oWS.Credentials = System.Net.CredentialCache.DefaultCredentials

            oWS.CookieContainer = New System.Net.CookieContainer

            oWS.Url = getServiceURL()

            moPF = New CPhoneFinderClass(moSC, oWS)

            bLocalOPF = True
        End If

        moPF.getSiteInformation(msValidFrom, msValidTo, miNumRecs, miNumRecsRemaining)

        ' Only a client made here is disposed and dropped after the call, so a passed-in object
        ' stays with its owner.
        If bLocalOPF Then
            If Not oWS Is Nothing Then
                oWS.Dispose()
            End If
            If Not moPF Is Nothing Then
                moPF = Nothing
            End If
        End If

    End Sub

#End Region

#Region " Events "

    Private Sub frmUsage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' With On Error Resume Next, a date string DateValue can't parse leaves that label as it
        ' was, and the remaining labels are still filled.
        On Error Resume Next

        lblStartDate.Text = FormatDateTime(DateValue(msValidFrom), DateFormat.ShortDate)
        lblEndDate.Text = FormatDateTime(DateValue(msValidTo), DateFormat.ShortDate)
        lblSearches.Text = miNumRecs
        lblAvailable.Text = miNumRecsRemaining

        Button1.Focus() 'dont ask - need this to handle escape

    End Sub

    Private Sub frmUsage_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

        If Not moProps Is Nothing Then
            CType(moProps, IDisposable).Dispose()
            moProps = Nothing
        End If

    End Sub

    Private Sub doOKClick()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clicking the link and clicking the label both close the form through doOKClick.
    ''' </summary>
    Private Sub lblOK_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblOK.LinkClicked
        doOKClick()
    End Sub

    Private Sub lblOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOK.Click
        doOKClick()
    End Sub

#End Region

#End Region

End Class
