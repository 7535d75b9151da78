' Collects a person's name, SSN and one chosen address from a record, sends them to the
' PeopleFinder web service as a request, and passes any matches to a results form. The constructor
' connects to the service and checks the account before the form is ever shown. If either check
' fails, the form closes itself and ContinueLoading stays False. On load, the fields and the
' address combo are filled from the record. Each combo selection refreshes the stored address
' parts and moMatchingAddress, which the request builder and the results form then read. A search
' hides the form and shows it again only when the user asks to search again. Closing releases the
' COM helpers and disposes the service proxy.
Imports PeopleFinder.PeopleFinderWS
Imports System.Web.Services.Protocols

Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.RELibB
Imports Eltelix.PIA.RE7.ConstitData

Friend Class frmInputInfoForm

#Region "Members"

   Private moRecord As CRecord
   Private moSC As IBBSessionContext
   Private moCTS As CCodeTablesServer
   Private moCommon As CCommonCode
   ''' <summary>
   ''' This proxy is replaced by a fresh one in InitializeAuthentication, and only that replacement
   ''' gets the Url and Timeout settings.
   ''' </summary>
   Private moPeopleFinderWS As New PeopleFinder.PeopleFinderWS.CPeopleFinder
   Private moPF As CPeopleFinderClass
   ''' <summary>
   ''' The address parts below are set on each combo selection; street, city, state and zip go into
   ''' the request, while county and country feed only the displayed address.
   ''' </summary>
   Private msAddress As String
   Private msCity As String
   Private msState As String
   Private msZip As String
   Private msCounty As String
   Private msCountry As String
   ''' <summary>
   ''' The currently selected address object; the previous one is released whenever the selection
   ''' changes and again when the form closes.
   ''' </summary>
   Private moMatchingAddress As CConstitAddress
   Private moInput As RequestStructure
   Private moOutput As ResponseStructure
   Private mbHasAccount As Boolean
   ''' <summary>
   ''' Becomes True only when the ping succeeds and an account exists; every failure path leaves it
   ''' False.
   ''' </summary>
   Private mbContinueLoading As Boolean

#End Region

#Region "Methods"

   Public Sub New()
      MyBase.New()
      InitializeComponent()
   End Sub

   Public Sub New(ByVal oRec As CRecord, ByVal oSC As IBBSessionContext)
      Me.New()
      moRecord = oRec
      moSC = oSC
      ' Both helpers come from the session through SafeCOMNew and are shut down and released in
      ' the Closed handler.
      moCTS = SafeCOMNew(moSC, "RELibB7.CCodeTablesServer")
      moCommon = SafeCOMNew(moSC, "RELibB7.CCommonCode")

      ExtractBinaryResource(Me, "help.jpg")

      InitializeAuthentication()

   End Sub

   Private Sub InitializeAuthentication()
      Try
         moPeopleFinderWS = New CPeopleFinder
         moPeopleFinderWS.Url = getServiceURL()
         ' The timeout is in milliseconds: 5 * 60 * 1000 = 300000, which is five minutes per call.
         moPeopleFinderWS.Timeout = 5 * 60 * 1000
         ' The ping must succeed before CPeopleFinderClass is built, because that class is handed
         ' this same configured proxy.
         If moPeopleFinderWS.Ping = True Then
            If moPF Is Nothing Then
               moPF = New CPeopleFinderClass(moSC, moPeopleFinderWS)
            End If
            If moPF.HasAccount = True Then
               mbContinueLoading = True
            Else

               MsgBox("Account information is required.", MsgBoxStyle.Exclamation, getAppTitle)
               ' Closing here happens during construction, so the caller must check
               ' ContinueLoading rather than assume the form is usable.
               Me.Close()
               Exit Sub
            End If
         Else
            MsgBox("Unable to connect to the PeopleFinder for The Raiser's Edge.  Please check your Internet connection.", MsgBoxStyle.Exclamation, getAppTitle)
            Me.Close()
            Exit Sub
         End If
      Catch SoapExcept As SoapException
         ' The form is hidden before the message box, so the failure notice does not appear over a
         ' half-built form.
         Me.Visible = False
         MsgBox("Unable to connect to the PeopleFinder for The Raiser's Edge.  Please check your Internet connection.", MsgBoxStyle.Exclamation, getAppTitle)
         Me.Close()
         Exit Sub
      Catch ex As Exception
         Dim msgErr As String
         msgErr = "There was a problem in connecting to PeopleFinder for The Raiser's Edge. Please try again after some time."
         Me.Visible = False
         MsgBox(msgErr, MsgBoxStyle.Exclamation, getAppTitle)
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

   Private Sub cmdSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
      Dim oProgressForm As frmProgress = Nothing
      Dim bSearchAgain As Boolean = False
      Dim ResultSearchAgainForm As frmSearchResultsForm

      ' Disabling the button blocks a second click while the search runs; it is enabled again
      ' after the Try block, whatever the outcome.
      Me.cmdSearch.Enabled = False
      Try
         ' On blank names this throws after setting bSearchAgain to True, so the Catch shows the
         ' message and the form is shown again instead of closing.
         ValidateRequiredFields(bSearchAgain)
         Me.Cursor = Cursors.WaitCursor
         Me.Hide()
         GetInputInformation()

         ' The progress form gets the proxy and the request built just above; its Canceled, Output
         ' and ErrorMessage are read once the dialog returns.
         oProgressForm = New frmProgress(moPeopleFinderWS, moInput)
         oProgressForm.ShowDialog()
         If oProgressForm.Canceled = False Then
            'Search is not cancelled
            moOutput = oProgressForm.Output

            Dim sStatus As String
            ' Success needs both a status that Val reads as 0 and a message equal to "success" in
            ' any letter case, since the message is lowered before comparing.
            If Val(moOutput.Status) = 0 And (String.Compare(moOutput.Message.ToLower(), "success") = 0) Then
               ' A successful reply with no candidate list counts as no results, and the user
               ' chooses whether to search again.
               If Not moOutput.Candidates Is Nothing Then
                  Me.Cursor = Cursors.Arrow
                  Me.Hide()

                  'display results
                  ResultSearchAgainForm = New frmSearchResultsForm(moRecord, moSC)
                  ResultSearchAgainForm.OutputStructure = moOutput
                  ResultSearchAgainForm.InputAddress = moMatchingAddress
                  ResultSearchAgainForm.ShowDialog(Me)
                  ' The results form's searchAgain flag decides whether this form reappears or
                  ' closes.
                  bSearchAgain = ResultSearchAgainForm.searchAgain
                  ResultSearchAgainForm.Dispose()
               Else
                  sStatus = "No results were found. Do you want to search again?"
                  If MsgBox(sStatus, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, getAppTitle) = MsgBoxResult.Yes Then
                     bSearchAgain = True
                  End If
               End If
            Else
               ' Val turns the status text into a number, so a status of "301" selects the network
               ' case and the user is asked whether to retry.
               Select Case Val(moOutput.Status)
                  Case 204, 205
                     sStatus = moOutput.Message & "Please contact Eltelix."
                     MsgBox(sStatus, MsgBoxStyle.Exclamation, getAppTitle)
                  Case 301
                     sStatus = "There was a problem with the network connection."
                     sStatus = sStatus & "Do you want to search again?"
                     If MsgBox(sStatus, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, getAppTitle) = MsgBoxResult.Yes Then
                        bSearchAgain = True
                     End If
                  Case Else
                     sStatus = "There was a problem in retrieving search results. Please try again."
                     MsgBox(sStatus, MsgBoxStyle.Exclamation, getAppTitle)
                     bSearchAgain = True
               End Select
            End If
         Else
            ' A canceled search with an empty ErrorMessage shows nothing more here.
            If Len(oProgressForm.ErrorMessage) > 0 Then
               MsgBox(oProgressForm.ErrorMessage, MsgBoxStyle.Exclamation, getAppTitle)
            Else
               'error is already displayed
            End If
         End If

      Catch ex As Exception
         MsgBox(ex.Message, MsgBoxStyle.Exclamation, getAppTitle)
      Finally
         If Not oProgressForm Is Nothing Then
            oProgressForm.Dispose()
            oProgressForm = Nothing
         End If
      End Try
      Me.Cursor = Cursors.Arrow
      Me.cmdSearch.Enabled = True
      ' Without a search-again request the form closes. Otherwise it is shown again only when
      ' CanDoSearch is True, and if not it stays hidden without closing.
      If Not bSearchAgain Then
         Me.Close()
      Else
         Try
            If moPF.CanDoSearch = True Then
               Me.Show()
            Else
               'Should not come here.
            End If
         Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, getAppTitle)
            Me.Close()
            Return
         End Try
      End If
   End Sub

   Private Sub GetInputInformation()
      Dim dtDate As DateTime
      Dim sTemp As String
      moInput = New RequestStructure
      With moInput
         .First = txtFirstName.Text
         .Last = txtLastName.Text
         .Middle = txtMiddle.Text
         .Maiden = moRecord.Fields(ERECORDSFields.kFieldMaidenName)
         ' Only a date-of-birth text longer than 9 characters is used as a full date; shorter
         ' values send an empty DOB.
         If CStr(moRecord.Fields(ERECORDSFields.kFieldDateOfBirth)).Length > 9 Then
            dtDate = moRecord.Fields(ERECORDSFields.kFieldDateOfBirth)
            sTemp = dtDate.Month
            If sTemp.Length = 1 Then sTemp = "0" & sTemp
            ' This builds MMDDYYYY. For example, 7 March 1985 gives the month "3", padded to "03",
            ' then the day "07", then "1985", which makes "03071985".
            .DOB = sTemp & Format(dtDate.Day, "00") & dtDate.Year
         Else
            .DOB = ""
         End If
         .SSN = txtSSN.Text
         ' The address parts come from the latest combo selection; if there was no selection, they
         ' were never assigned.
         .Street = msAddress
         .City = msCity
         .State = msState
         .Zip = msZip
      End With

   End Sub

   Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
      Me.Close()
   End Sub

   Private Sub frmInputInfoForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
      Try
         txtLastName.Text = moRecord.Fields(ERECORDSFields.kFieldLastName)
         txtFirstName.Text = moRecord.Fields(ERECORDSFields.kFieldFirstName)
         txtMiddle.Text = moRecord.Fields(ERECORDSFields.kFieldMiddleName)
         Dim sSSN As String = moRecord.Fields(ERECORDSFields.kFieldSSN)
         ' Dashes are stripped, so a value such as 12-34 becomes 1234 in the text box.
         sSSN = sSSN.Replace("-", "")
         txtSSN.Text = sSSN
         ' Binding the combo raises the selection event, which fills the address fields and the
         ' address text box.
         LoadAddressCombo()
         ' The user's view colour preference is stored as a Win32 colour value, so it is converted
         ' before being applied to the name boxes.
         Dim TxtBackColor As Color = ColorTranslator.FromWin32(moCommon.Users_GetUserPref(EUSERFields.kFieldViewColor))
         txtFirstName.BackColor = TxtBackColor
         txtLastName.BackColor = TxtBackColor
      Catch ex As Exception
         MsgBox("There was a problem in loading the form", MsgBoxStyle.Exclamation, getAppTitle)
      End Try
   End Sub

   Private Sub LoadAddressCombo()
      Dim oAddress As CConstitAddress = Nothing
      Dim dt As New DataTable()
      Dim dr As DataRow = Nothing

      ' The Type column is what the combo displays, and the ID column is its value; that ID is
      ' later used as the key into moRecord.Addresses.
      dt.Columns.Add(New DataColumn("Type", GetType(String)))
      dt.Columns.Add(New DataColumn("ID", GetType(Long)))

      For Each oAddress In moRecord.Addresses
         dr = dt.NewRow
         dr(0) = oAddress.Fields(ECONSTIT_ADDRESSFields.kFieldType)
         dr(1) = oAddress.Fields(ECONSTIT_ADDRESSFields.kFieldID)
         dt.Rows.Add(dr)
         ' Each COM address is released as soon as its type and ID are copied, so the table holds
         ' only plain values.
         If Runtime.InteropServices.Marshal.IsComObject(oAddress) Then Runtime.InteropServices.Marshal.ReleaseComObject(oAddress)
      Next
      oAddress = Nothing
      With cboAddressType
         .DisplayMember = "Type"
         .ValueMember = "ID"
         ' DisplayMember and ValueMember are set before DataSource, so SelectedValue already
         ' yields the ID when binding raises the first selection event.
         .DataSource = dt
      End With

      ' Binding selects the first row; this then moves the selection to the record's preferred
      ' address, if it has one.
      SetPreferredAddressType()
      If Not oAddress Is Nothing Then
         If Runtime.InteropServices.Marshal.IsComObject(oAddress) Then Runtime.InteropServices.Marshal.ReleaseComObject(oAddress)
      End If
   End Sub

   Private Sub cboAddressType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAddressType.SelectedIndexChanged
      Dim oAddress As CConstitAddress
      Dim iAID As Long
      ' The common-code helper is used through the IBBCommonCode2 interface, which provides
      ' BuildFullAddressNew.
      Dim oCommonCode2 As IBBCommonCode2 = moCommon
      txtAddress.Text = ""

      With cboAddressType
         ' With no selection (a record without addresses) there is no address to look up, so the
         ' address fields stay empty.
         If .SelectedIndex > -1 Then
            iAID = .SelectedValue
         Else
            Exit Sub
         End If
      End With

      ' Addresses are looked up by the ID text, such as "42" for an ID of 42, taken from the
      ' combo's value column.
      oAddress = moRecord.Addresses.Item(CStr(iAID))

      msAddress = oAddress.Fields(ECONSTIT_ADDRESSFields.kFieldAddressBlock)
      msCity = oAddress.Fields(ECONSTIT_ADDRESSFields.kFieldCity)
      msState = oAddress.Fields(ECONSTIT_ADDRESSFields.kFieldState)
      msZip = oAddress.Fields(ECONSTIT_ADDRESSFields.kFieldPostcode)
      msCounty = oAddress.Fields(ECONSTIT_ADDRESSFields.kFieldCounty)
      msCountry = oAddress.Fields(ECONSTIT_ADDRESSFields.kFieldCountry)
      ' County and country are turned into code-table entry IDs before the helper builds the full
      ' address text.
      txtAddress.Text = oCommonCode2.BuildFullAddressNew(msAddress, msCity, msState, msZip, moCTS.GetTableEntryID(msCounty, ECodeTableNumbers.kCountyCodes, False), moCTS.GetTableEntryID(msCountry, ECodeTableNumbers.kCountryCodes, False), "", "")
      ' The old selection is released before it is replaced, so only one selected address object
      ' is held at a time.
      If Not moMatchingAddress Is Nothing Then
         If Runtime.InteropServices.Marshal.IsComObject(moMatchingAddress) Then Runtime.InteropServices.Marshal.ReleaseComObject(moMatchingAddress)
      End If
      moMatchingAddress = oAddress
   End Sub

   Private Sub SetPreferredAddressType()

      Dim sType As String
      Dim lID As Long

      Dim oBestAddress As CConstitAddress = moRecord.PreferredAddress
      If Not oBestAddress Is Nothing Then
         sType = oBestAddress.Fields(ECONSTIT_ADDRESSFields.kFieldType)
         lID = oBestAddress.Fields(ECONSTIT_ADDRESSFields.kFieldID)
         With cboAddressType
            If .Items.IndexOf(sType) > -1 Then .SelectedItem = sType ' as on .NET: Mono deselects for an item not listed
            ' The ID set here decides the final selection, which matters when two addresses share
            ' the same type.
            .SelectedValue = lID
         End With

         If Runtime.InteropServices.Marshal.IsComObject(oBestAddress) Then Runtime.InteropServices.Marshal.ReleaseComObject(oBestAddress)
      End If
   End Sub

   Private Sub ValidateRequiredFields(ByRef bSearchAgain As Boolean)
      Dim bIsOK As Boolean = True
      Dim sErrorMsg As String = ""

      ' Both checks run in turn, so if both names are blank the reported message is the First Name
      ' one, because it is assigned last.
      If txtLastName.Text.Length() = 0 Then
         sErrorMsg = "Last Name is required"
         bIsOK = False
      End If
      If txtFirstName.Text.Length() = 0 Then
         sErrorMsg = "First Name is required"
         bIsOK = False
      End If
      If Not bIsOK Then
         bSearchAgain = True
         ' Throwing is how a failed check stops cmdSearch_Click before any request is built.
         Throw New Exception(sErrorMsg)
      End If

   End Sub

   Private Sub LinkUsage_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkUsage.LinkClicked
      ' The usage form gets the session and the PeopleFinder class object, which holds the account
      ' that was checked at construction.
      Dim frm As New frmUsage(moSC, moPF)
      frm.ShowDialog()
      frm.Dispose()
   End Sub

   Private Sub linkInfo_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkInfo.LinkClicked
      Dim frm As frmMatchCodesHelp = Nothing
      Dim sFName As String = ""

      ' The help page is written out to a file whose name is returned; that file is deleted after
      ' the help dialog closes.
      sFName = ExtractTextResource(Me, "PeopleFinderScr.htm")

      Try
         Me.linkInfo.LinkVisited = True
         frm = New frmMatchCodesHelp(sFName)
         frm.ShowDialog()
         Kill(sFName)
      Catch ex As Exception
         MsgBox("Unable to open link that was clicked.", MsgBoxStyle.Exclamation, getAppTitle)
      Finally
         If Not frm Is Nothing Then
            frm.Dispose()
         End If
      End Try


   End Sub

   ''' <summary>
   ''' The cursor handlers here and below show a hand over the Search and Cancel buttons and restore
   ''' the arrow when the mouse leaves or a button is released.
   ''' </summary>
   Private Sub cmdCancel_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseHover
      Cursor = Cursors.Hand
   End Sub

   Private Sub cmdCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseEnter
      Cursor = Cursors.Hand
   End Sub

   Private Sub cmdCancel_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdCancel.MouseUp
      Cursor = Cursors.Arrow
   End Sub

   Private Sub cmdCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseLeave
      Cursor = Cursors.Arrow
   End Sub

   Private Sub cmdSearch_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSearch.MouseHover
      Cursor = Cursors.Hand
   End Sub

   Private Sub cmdSearch_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSearch.MouseEnter
      Cursor = Cursors.Hand
   End Sub

   Private Sub cmdSearch_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdSearch.MouseUp
      Cursor = Cursors.Arrow
   End Sub

   Private Sub cmdSearch_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSearch.MouseLeave
      Cursor = Cursors.Arrow
   End Sub

   Private Sub frmInputInfoForm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
      If Not moCTS Is Nothing Then
         ' CloseDown is called on each helper before its COM wrapper is released, so the helper is
         ' shut down while the object is still live.
         moCTS.CloseDown()
         If Runtime.InteropServices.Marshal.IsComObject(moCTS) Then Runtime.InteropServices.Marshal.ReleaseComObject(moCTS)
      End If
      If Not moCommon Is Nothing Then
         moCommon.CloseDown()
         If Runtime.InteropServices.Marshal.IsComObject(moCommon) Then Runtime.InteropServices.Marshal.ReleaseComObject(moCommon)
      End If

      If Not moMatchingAddress Is Nothing Then
         If Runtime.InteropServices.Marshal.IsComObject(moMatchingAddress) Then Runtime.InteropServices.Marshal.ReleaseComObject(moMatchingAddress)
      End If

      If Not moPeopleFinderWS Is Nothing Then
         moPeopleFinderWS.Dispose()
      End If
   End Sub

#End Region

End Class
