' Collects a name and one of a constituent record's addresses, sends them to a phone lookup web
' service, and shows the matches. The constructor creates the code table and common code COM
' helpers and checks the service and the account; the caller reads ContinueLoading to learn
' whether that check passed. Load fills the name boxes and the address combo, and each change of
' combo selection copies the chosen address into the ms fields. Search validates those fields,
' builds the request array, runs the lookup in a progress dialog and then shows the results form.
' Closed shuts down and releases the COM objects and the service proxy.
Option Strict On
Option Explicit On 

Imports PhoneFinderWSE.PhoneFinder
Imports CPhoneFinder = PhoneFinderWSE.CPhoneFinderClass
Imports Eltelix.PIA.RE7.REAPI
Imports Eltelix.PIA.RE7.ConstitData
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.RELibB

Friend Class frmInputForm
    Inherits System.Windows.Forms.Form

#Region "Members & Constructor"

    ''' <summary>
    ''' The constituent record being searched. It supplies the name fields, the address list, the
    ''' preferred address and the record key sent with the request.
    ''' </summary>
    Private moRecord As CRecord
    Private moSC As IBBSessionContext
    Private moCTS As CCodeTablesServer
    Private moCommon As CCommonCode

    ''' <summary>
    ''' Account wrapper built around moPhoneWebService once Ping succeeds. It is Nothing if the
    ''' service cannot be reached.
    ''' </summary>
    Private moPF As CPhoneFinder
    Private moPhoneWebService As New PhoneFinder.CPhoneFinder()

    ''' <summary>
    ''' Parts of the selected address. cboAddressType_SelectedIndexChanged fills them;
    ''' ValidateRequiredFields and GetInputInformation read them. County and country are used only
    ''' to build the displayed address.
    ''' </summary>
    Private msAddress As String
    Private msCity As String
    Private msState As String
    Private msZip As String
    Private msCounty As String
    Private msCountry As String
    ''' <summary>
    ''' The address COM object for the current selection. It is kept so it can be passed to the
    ''' results form as InputAddress, and it is released when the selection changes or the form
    ''' closes.
    ''' </summary>
    Private moMatchingAddress As CConstitAddress
    Private mbHasAccount As Boolean
    ''' <summary>
    ''' Set True only when Ping succeeds and the account exists. On every other path it stays False.
    ''' </summary>
    Private mbContinueLoading As Boolean

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Order matters: Me.New builds the controls first, then the COM helpers are created through
    ''' the session context, and only then is the service checked. Load runs later, when the form is
    ''' shown, and depends on moRecord and moCommon being set here.
    ''' </summary>
    Public Sub New(ByVal oRec As CRecord, ByVal oSC As IBBSessionContext)
        Me.New()
        Me.moRecord = oRec
        Me.moSC = oSC
        Me.moCTS = CType(safeCOMNew(moSC, "RELibB7.CCodeTablesServer"), CCodeTablesServer)
        Me.moCommon = CType(safeCOMNew(moSC, "RELibB7.CCommonCode"), CCommonCode)

        extractBinaryResource(Me, "help.jpg")

        InitializeAuthentication()
    End Sub

    Private Sub InitializeAuthentication()
        Try
            moPhoneWebService.Url = getServiceURL()
            ' 5 × 60 × 1000 = 300000 milliseconds, so a slow lookup is not cut short by the
            ' proxy's default timeout.
            moPhoneWebService.Timeout = 5 * 60 * 1000  ' 5 minutes
            If moPhoneWebService.Ping() Then

                If moPF Is Nothing Then _
                   moPF = New CPhoneFinder(moSC, moPhoneWebService)

                ' The account check needs moPF, so moPF is created only after a successful Ping.
                If (moPF.HasAccount) Then
                    mbContinueLoading = True
                Else
                    MsgBox("Account information is required.", CType(MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Microsoft.VisualBasic.MsgBoxStyle), getAppTitle)
                    Me.Close()
                    Exit Sub
                End If
            Else
                MsgBox("Unable to connect to the PhoneFinder for The Raiser's Edge.  Please check your Internet connection.", CType(MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Microsoft.VisualBasic.MsgBoxStyle), getAppTitle)
                Me.Close()
                Exit Sub
            End If
        Catch s As System.Web.Services.Protocols.SoapException
            Dim soapEx As System.Web.Services.Protocols.SoapException = s
            Me.Visible = False
            MsgBox("Unable to connect to the PhoneFinder for The Raiser's Edge.  Please check your Internet connection.", CType(MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Microsoft.VisualBasic.MsgBoxStyle), getAppTitle)
            Me.Close()
            Exit Sub
        Catch ex As Exception
            Dim exMessage As String = "There was a problem in connecting to PhoneFinder for The Raiser's Edge. Please try again after some time."
            Me.Visible = False
            MsgBox(exMessage, CType(MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Microsoft.VisualBasic.MsgBoxStyle), getAppTitle)
            Me.Close()
            Exit Sub
        Finally
        End Try
    End Sub

    Friend ReadOnly Property ContinueLoading() As Boolean
        Get
            Return mbContinueLoading
        End Get
    End Property

#End Region

#Region "Control Handlers"

    ''' <summary>
    ''' Runs the whole search cycle. bSearchAgain decides at the end whether the form is shown again
    ''' or closed, and every failure path sets or keeps it before reaching that point.
    ''' </summary>
    Private Sub cmdSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Dim bSearchAgain As Boolean
        Dim oProgress As frmProgress
        Dim arr(8) As String
        Dim arrOut(-1) As String

        bSearchAgain = False
        oProgress = Nothing

        ' Disabled for the whole round trip so a second click cannot start a second lookup. It is
        ' re-enabled after the Try, on success and on failure.
        Me.cmdSearch.Enabled = False

        Try
            ' Throws on missing input after setting bSearchAgain True. The Catch then shows the
            ' message, and the search-again branch shows this form again, so the user can correct
            ' the fields.
            ValidateRequiredFields(bSearchAgain)
            Me.Cursor = Cursors.WaitCursor
            Me.Hide()
            arr = GetInputInformation()

            oProgress = New frmProgress(moPhoneWebService, arr)
            oProgress.ShowDialog()

            If Not oProgress.Canceled Then
                arrOut = oProgress.OutputFieldsArray
                ' Treated as an empty result when element 9 is empty and element 11 starts with
                ' "0". The user is then asked whether to search again instead of being shown the
                ' results form.
                If Len(arrOut(9)) = 0 AndAlso arrOut(11).StartsWith("0") Then  'no output
                    bSearchAgain = CBool(MsgBox("Search request did not return any results. Do you want to search again?", CType(MsgBoxStyle.YesNo + MsgBoxStyle.Question, Microsoft.VisualBasic.MsgBoxStyle), getAppTitle) = MsgBoxResult.Yes)
                Else
                    Me.Cursor = Cursors.Arrow
                    Me.Hide()
                    Dim frm As New frmSearchResultForm(moRecord, moSC)
                    frm.OutputFieldArray = arrOut
                    frm.InputAddress = moMatchingAddress
                    frm.ShowDialog(Me)
                    ' The results form decides whether to return to this form.
                    bSearchAgain = frm.searchAgain
                    frm.Dispose()
                End If
            Else
                ' A cancelled progress dialog shows a message only when it recorded an error, so a
                ' plain user cancel ends silently.
                If Len(oProgress.ErrorMessage) > 0 Then
                    MsgBox(oProgress.ErrorMessage, CType(MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Microsoft.VisualBasic.MsgBoxStyle), getAppTitle)
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, CType(MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Microsoft.VisualBasic.MsgBoxStyle), getAppTitle)
        Finally
            If Not oProgress Is Nothing Then
                oProgress.Dispose()
                oProgress = Nothing
            End If
        End Try
        Me.Cursor = Cursors.Arrow
        Me.cmdSearch.Enabled = True
        'check search again
        If bSearchAgain Then
            Try
                ' The form is shown again only if moPF reports that another search is allowed. An
                ' exception here closes the form.
                If moPF.CanDoSearch Then
                    Me.Show()
                End If
            Catch ex As Exception
                MsgBox(ex.Message, CType(MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Microsoft.VisualBasic.MsgBoxStyle), getAppTitle)
                Me.Close()
            End Try
        Else
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Builds the request array of 9 elements, indexed by ePFDataVariables. The name is joined as
    ''' "Last, First, Middle", skipping empty parts: "Smith", "John" and "" give "Smith, John". Line
    ''' breaks in the street are turned into spaces, so "1 Main St" CRLF "Apt 2" becomes "1 Main St
    ''' Apt 2".
    ''' </summary>
    Private Function GetInputInformation() As String()
        Dim arr(8) As String
        Dim s2 As String

        s2 = txtLastName.Text
        If txtFirstName.Text.Length > 0 Then s2 = s2 & ", " & txtFirstName.Text
        If txtMiddle.Text.Length > 0 Then s2 = s2 & ", " & txtMiddle.Text
        arr(0) = s2
        arr(ePFDataVariables.sName) = s2
        arr(ePFDataVariables.sStreetAddress2) = ""
        arr(ePFDataVariables.sStreetAddress1) = msAddress.Replace(vbCrLf, " ")
        arr(ePFDataVariables.sCity) = msCity
        arr(ePFDataVariables.sState) = msState
        arr(ePFDataVariables.sZIP) = msZip
        arr(ePFDataVariables.sPhone) = ""
        arr(ePFDataVariables.sRecordId) = CStr(moRecord.Fields(ERECORDSFields.ERECORDSFields_KEY))

        Return arr
    End Function

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub frmInputForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim clr As Color

        Try
            ' Binding the combo in LoadAddressCombo fires SelectedIndexChanged, which fills the ms
            ' fields and txtAddress.
            txtLastName.Text = CStr(moRecord.Fields(ERECORDSFields.ERECORDSFields_LAST_NAME))
            txtFirstName.Text = CStr(moRecord.Fields(ERECORDSFields.ERECORDSFields_FIRST_NAME))
            txtMiddle.Text = CStr(moRecord.Fields(ERECORDSFields.ERECORDSFields_MIDDLE_NAME))

            LoadAddressCombo()

            ' The user preference is read as a Win32 color value and applied to the last name,
            ' address and address type controls.
            clr = ColorTranslator.FromWin32(CInt(moCommon.Users_GetUserPref(EUSERFields.EUSERFields_PICTURE)))

            txtLastName.BackColor = clr
            txtAddress.BackColor = clr
            cboAddressType.BackColor = clr

        Catch ex As Exception
            MsgBox("There was a problem in loading the form", CType(MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Microsoft.VisualBasic.MsgBoxStyle), getAppTitle)
        End Try
    End Sub

    Private Sub LoadAddressCombo()
        Dim dt As New DataTable
        Dim dr As DataRow
        Dim ad As CConstitAddress = Nothing
        Dim col As DataColumn

        'Preparing the AddressType datatable for the combo
        dr = Nothing
        ' One row per address: the Type text shown in the combo and the ID used as its value.
        col = New DataColumn("Type", GetType(System.String))
        dt.Columns.Add(col)
        col = New DataColumn("ID", GetType(System.Int64)) ' the type SetPreferredAddressType selects by (Mono matches values by type)
        dt.Columns.Add(col)

        'Filling the DataTable columns with Address Type and ID values
        For Each ad In moRecord.Addresses
            dr = dt.NewRow
            dr(0) = ad.Fields(ECONSTIT_ADDRESSFields.ECONSTIT_ADDRESSFields_TYPE)
            dr(1) = ad.Fields(ECONSTIT_ADDRESSFields.ECONSTIT_ADDRESSFields_ID)
            dt.Rows.Add(dr)
            ' Only the type and ID are copied into the row, so each address COM object is released
            ' as soon as it has been read.
            safeCOMRelease(ad)
            ad = Nothing
        Next
        ' Each address is released inside the loop, so ad is Nothing here.
        ' With no addresses it is still Nothing.
        safeCOMRelease(ad)

        'Setting the DataTable as a source to  the AddresType combo and the value memeber
        With cboAddressType
            .DisplayMember = "Type"
            .ValueMember = "ID"
            .DataSource = dt
        End With

        'Call for setting the Preferred Address Type
        SetPreferredAddressType()

    End Sub
    ''' <summary>
    ''' Refreshes the shown address and the ms fields used by validation and the request. With no
    ''' selection the shown address is cleared and nothing is looked up.
    ''' </summary>
    Private Sub cboAddressType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAddressType.SelectedIndexChanged

        Dim lAddressID As Int64
        Dim oCommon As IBBCommonCode2
        Dim ad As CConstitAddress

        oCommon = CType(moCommon, IBBCommonCode2)

        txtAddress.Text = ""
        With cboAddressType
            If .SelectedIndex > -1 Then
                'Retrieving the selected Item's value memeber that is the Address ID
                lAddressID = CInt(.SelectedValue)
            Else
                ' No selection (a record without addresses): no address to look up.
                Exit Sub
            End If
        End With

        ad = moRecord.Addresses.Item(CStr(lAddressID))


        'Reading each address field
        msAddress = CStr(ad.Fields(ECONSTIT_ADDRESSFields.ECONSTIT_ADDRESSFields_ADDRESS))
        msCity = CStr(ad.Fields(ECONSTIT_ADDRESSFields.ECONSTIT_ADDRESSFields_CITY))
        msState = CStr(ad.Fields(ECONSTIT_ADDRESSFields.ECONSTIT_ADDRESSFields_STATE))
        msZip = CStr(ad.Fields(ECONSTIT_ADDRESSFields.ECONSTIT_ADDRESSFields_POST_CODE))
        msCounty = CStr(ad.Fields(ECONSTIT_ADDRESSFields.ECONSTIT_ADDRESSFields_COUNTY))
        msCountry = CStr(ad.Fields(ECONSTIT_ADDRESSFields.ECONSTIT_ADDRESSFields_COUNTRY))

        'Formatting address to display
        txtAddress.Text = oCommon.BuildFullAddressNew(msAddress, msCity, msState, msZip, moCTS.GetTableEntryID(msCounty, ECodeTableNumbers.ECodeTableNumbers_COUNTY), moCTS.GetTableEntryID(msCountry, ECodeTableNumbers.ECodeTableNumbers_COUNTRY), "", "")

        ' The previous address is released before the new one replaces it, so only one address
        ' object is held at a time.
        safeCOMRelease(moMatchingAddress)
        moMatchingAddress = ad

    End Sub

    ''' <summary>
    ''' Tries to select the preferred address by its type text, then selects it by ID through
    ''' ValueMember. If the ID matches a row, that selection is the one that stands. With no
    ''' preferred address the combo keeps its default selection.
    ''' </summary>
    Private Sub SetPreferredAddressType()

        Dim lAddressID As Int64
        Dim prefAddress As CConstitAddress = moRecord.PreferredAddress
        Dim sAddressType As String

        If Not prefAddress Is Nothing Then
            sAddressType = CStr(prefAddress.Fields(ECONSTIT_ADDRESSFields.ECONSTIT_ADDRESSFields_TYPE))
            lAddressID = CType(prefAddress.Fields(ECONSTIT_ADDRESSFields.ECONSTIT_ADDRESSFields_ID), Int64)
            With cboAddressType
                If .Items.IndexOf(sAddressType) > -1 Then .SelectedItem = sAddressType ' as on .NET: Mono deselects for an item not listed
                .SelectedValue = lAddressID
            End With
            safeCOMRelease(prefAddress)
        End If
    End Sub

    Private Sub ValidateRequiredFields(ByRef bSearchAgain As Boolean)
        Dim bState As Boolean

        ' Last name is always required. The address rule passes when street, city and state are
        ' all present, or otherwise when ZIP is present. For example, an empty street with ZIP
        ' "12345" passes on the ZIP alone. Len treats Nothing as 0, so unset fields simply fail
        ' the test.
        If txtLastName.Text.Length = 0 Then
            bSearchAgain = True
            Throw New System.Exception("Last Name is a required field.")
        End If

        bState = Len(msAddress) > 0 And Len(msCity) > 0 And Len(msState) > 0
        If Not bState Then
            bState = Len(msZip) > 0
        End If

        If Not bState Then
            bSearchAgain = True
            Throw New System.Exception("Complete address or ZIP code is required.")
        End If
    End Sub


#Region " Link Labels "

    Private Sub LinkUsage_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkUsage.LinkClicked
        ' The usage form shares the session and the account wrapper created at startup.
        Dim frmUsageObj As New frmUsage(moSC, moPF)
        frmUsageObj.ShowDialog()
        frmUsageObj.Dispose()
    End Sub

    Private Sub linkInfo_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkInfo.LinkClicked
        Dim Matchcodes As frmMatchCodesHelp = Nothing
        Dim FileName As String
        Const fName As String = "PhoneFinderScr.htm"

        ' The help page is extracted to a file, shown, and deleted with Kill once the dialog
        ' closes. The Finally disposes the dialog even if showing it fails.
        FileName = extractTextResource(Me, fName)
        Try
            Me.linkInfo.LinkVisited = True
            Matchcodes = New frmMatchCodesHelp(FileName)
            Matchcodes.ShowDialog()
            Kill(FileName)
        Catch ex As Exception
            MsgBox("Unable to open link that was clicked.", CType(MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, Microsoft.VisualBasic.MsgBoxStyle), getAppTitle)
        Finally
            If Not Matchcodes Is Nothing Then Matchcodes.Dispose()
        End Try
    End Sub
#End Region

#End Region

#Region "Mouse Events Handler"

    'Handles mouse hover event for button cmdCancel
    Private Sub cmdCancel_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseHover
        ' The cursor turns into a hand over either button and back to an arrow on mouse up or
        ' leave. cmdSearch_Click also resets it to an arrow after a search.
        Me.Cursor = Cursors.Hand
    End Sub

    'Handles mouse enter event for button cmdCancel
    Private Sub cmdCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    'Handles mouse up event for button cmdCancel
    Private Sub cmdCancel_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdCancel.MouseUp
        Me.Cursor = Cursors.Arrow
    End Sub

    'Handles mouse leave event for button cmdCancel
    Private Sub cmdCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    'Handles mouse hover event for button cmdSearch
    Private Sub cmdSearch_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSearch.MouseHover
        Me.Cursor = Cursors.Hand
    End Sub

    'Handles mouse enter event for button cmdSearch
    Private Sub cmdSearch_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSearch.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    'Handles mouse up event for the button cmdSearch
    Private Sub cmdSearch_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdSearch.MouseUp
        Me.Cursor = Cursors.Arrow
    End Sub

    'Handles mouse leave event for the button cmdSearch
    Private Sub cmdSearch_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSearch.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

#End Region

    ''' <summary>
    ''' Each COM helper gets CloseDown before its reference is released. The address is only
    ''' released, and the service proxy is disposed. Every step is guarded against Nothing, because
    ''' a failed startup or a record without addresses can leave these fields unset.
    ''' </summary>
    Private Sub frmInputForm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        If (Not moCTS Is Nothing) Then
            moCTS.CloseDown()
            If Runtime.InteropServices.Marshal.IsComObject(moCTS) Then Runtime.InteropServices.Marshal.ReleaseComObject(moCTS)
        End If
        If (Not moCommon Is Nothing) Then
            moCommon.CloseDown()
            If Runtime.InteropServices.Marshal.IsComObject(moCommon) Then Runtime.InteropServices.Marshal.ReleaseComObject(moCommon)
        End If
        If (Not moMatchingAddress Is Nothing) Then
            If Runtime.InteropServices.Marshal.IsComObject(moMatchingAddress) Then Runtime.InteropServices.Marshal.ReleaseComObject(moMatchingAddress)
        End If
        If (Not moPhoneWebService Is Nothing) Then
            moPhoneWebService.Dispose()
        End If
    End Sub
End Class
