' Shows one search result for a constituent record and lets the user download the found phone
' number onto it, either as a new phone of a chosen type or over an existing phone of that type.
' The caller builds it with the record and session, sets OutputFieldArray and InputAddress, and
' then shows it. Load reads both of these, so they must be set first. Load fills a status lookup,
' the display labels and the two phone-type combos; Download validates the choice, writes the
' number and an optional do-not-call flag, saves the record and closes. Each phone operation has
' two paths, chosen by whether the session's version info is below 794: the older path works on
' the matching address's phones, the newer one on the record's phones through IBBPhonesParent.
Option Explicit On
Imports Eltelix.PIA.RE7.BBInterfaces
Imports Eltelix.PIA.RE7.ConstitData
Imports Eltelix.PIA.RE7.RELibA
Imports Eltelix.PIA.RE7.RELibB

Partial Friend Class frmSearchResultForm
    ''' <summary>
    ''' Record that is saved on download; on the newer path its phones are listed, matched and added
    ''' to.
    ''' </summary>
    Private moRecord As CRecord
    Private moSC As IBBSessionContext
    Private moCTS As CCodeTablesServer
    Private moCommon As CCommonCode
    Private moFF As CFieldFormater
    ''' <summary>
    ''' Result fields by index; the code reads 0, 3 to 6, 9, 11, 12 and 13, so the array assigned
    ''' through OutputFieldArray needs at least 14 entries. Index 9 holds the number written to the
    ''' record.
    ''' </summary>
    Private msOutputFieldsArray(13) As String
    Private msAddressType As String
    ''' <summary>
    ''' Address from the search; on the older path its phones are the ones listed and changed, and
    ''' its state and country feed the address text.
    ''' </summary>
    Private moMatchingAddress As CConstitAddress
    ''' <summary>
    ''' Maps a one-letter status code to its display text; LoadCollection fills it before
    ''' LoadInformation looks a code up.
    ''' </summary>
    Private mColstatusCollection As New Collection
    ''' <summary>
    ''' Set only by the Search button, which hides the form rather than closing it, so the caller
    ''' can read searchAgain afterwards.
    ''' </summary>
    Private mbSearchAgain As Boolean
    ''' <summary>
    ''' Yes or No, set in LoadInformation and reused by the add and replace methods to decide the
    ''' do-not-call flag.
    ''' </summary>
    Private msDNC As String
    Private Const PH_C As String = "C"
    Private Const PH_D As String = "D"
    Private Const PH_U As String = "U"
    Private Const PH_P As String = "P"
    ''' <summary>
    ''' Do-not-call codes that map to No; any other code at index 13 maps to Yes.
    ''' </summary>
    Private Const DNC_D As String = "D"
    Private Const DNC_H As String = "H"
    Private Const DNC_BLANK As String = "Blank"


    ''' <summary>
    ''' Chains to the designer constructor first so the controls exist, then creates the three
    ''' helper objects through the session; the Closed handler shuts them down and releases them.
    ''' </summary>
    Public Sub New(ByVal oRec As CRecord, ByVal oSC As IBBSessionContext)
        Me.New()
        moRecord = oRec
        moSC = oSC
        moCTS = CType(ModHelper.safeCOMNew(moSC, "RELibB7.CCodeTablesServer"), CCodeTablesServer)
        moCommon = CType(ModHelper.safeCOMNew(moSC, "RELibB7.CCommonCode"), CCommonCode)
        moFF = CType(ModHelper.safeCOMNew(moSC, "RELibA7.CFieldFormater"), CFieldFormater)
    End Sub

    Friend WriteOnly Property OutputFieldArray() As String()
        Set(ByVal Value As String())
            msOutputFieldsArray = Value
        End Set
    End Property

    Friend WriteOnly Property InputAddress() As CConstitAddress
        Set(ByVal Value As CConstitAddress)
            moMatchingAddress = Value
        End Set
    End Property

    ''' <summary>
    ''' True only after Search was clicked; Cancel and a finished download leave it False.
    ''' </summary>
    Friend ReadOnly Property searchAgain() As Boolean
        Get
            Return mbSearchAgain
        End Get
    End Property

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Order matters: the status collection must be filled before LoadInformation reads from it.
    ''' Any failure, such as a status code missing from the collection, shows one generic message
    ''' and closes the form.
    ''' </summary>
    Private Sub frmResultsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            LoadCollection()
            LoadInformation()
            LoadPhonecombos()
        Catch ex As Exception
            MsgBox("There was a problem in loading form", MsgBoxStyle.Exclamation, ModHelper.getAppTitle())
            Cursor = Cursors.Arrow
            Me.Close()
        End Try

    End Sub

    Private Sub LoadInformation()
        ' The same helper object, viewed through the interface that offers BuildFullAddressNew.
        Dim oCommonCode2 As IBBCommonCode2 = moCommon
        Cursor = Cursors.WaitCursor
        ' Each combo starts enabled to match its radio button's initial state, before the user has
        ' clicked either one.
        cboPhoneTypeNew.Enabled = rdAddNew.Checked
        cboPhoneTypeReplace.Enabled = rdReplace.Checked
        Me.lblName.Text = msOutputFieldsArray(0)
        Dim sAddress As String = msOutputFieldsArray(3)
        Dim sCity As String = msOutputFieldsArray(4)
        Dim sState As String
        Dim sCountry As String
        Dim sSource As String
        Dim sGA As String = msOutputFieldsArray(5)
        Dim sGAP As String = msOutputFieldsArray(6)
        ' State and country come from the matched address, not from the result array, and are
        ' turned into code-table entry IDs before the address text is built.
        sCountry = CStr(Me.moMatchingAddress.Fields(CType(26, ECONSTIT_ADDRESSFields)))
        sState = CStr(Me.moMatchingAddress.Fields(CType(25, ECONSTIT_ADDRESSFields)))
        txtAddress.Text = oCommonCode2.BuildFullAddressNew(sAddress, sCity, sGA, sGAP, _
                                                 moCTS.GetTableEntryID(sCountry, ECodeTableNumbers.kCountryCodes, False), _
                                                 moCTS.GetTableEntryID(sState, ECodeTableNumbers.ectAddressState, False), _
                                                 "", "")
        ' The phone format is set on the formatter before FormatField so that the result number is
        ' shown in that format.
        moFF.PhoneFormat = CType(4, EST_PhoneFormat)
        lblPhoneNoVal.Text = CStr(moFF.FormatField(CType(24, EFormatDescriptors), msOutputFieldsArray(9), False))

        ' Drops the last character of the score text and adds a suffix; for example '875' becomes
        ' '87' and then '87% match'. An empty value throws here, which Load turns into its failure
        ' message.
        sSource = msOutputFieldsArray(11)
        sSource = sSource.Substring(0, sSource.Length - 1)
        lblMatchScoreVal.Text = sSource & "% match"

        ' Keyed lookup; a code other than C, D, U or P throws and ends the load.
        lblPhoneStatusVal.Text = CStr(mColstatusCollection.Item(msOutputFieldsArray(12)))
        Select Case msOutputFieldsArray(13)
            Case DNC_BLANK, DNC_D, DNC_H
                msDNC = "No"
            Case Else
                msDNC = "Yes"
        End Select
        lblDNCStatusVal.Text = msDNC
        Cursor = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Fills the add combo with phone types and prunes it, then fills the replace combo with the
    ''' phones already present, or hides the replace option when there are none.
    ''' </summary>
    Private Sub LoadPhonecombos()

        ModHelper.LoadCombo(cboPhoneTypeNew, ECodeTableNumbers.bbCTN_PhoneTypes, moSC, False, True, True)

        Dim i As Long
        ' Walks from the end so that RemoveAt never shifts an item not yet visited; with items 0
        ' to 4, removing item 3 leaves items 0 to 2 where they were.
        For i = cboPhoneTypeNew.Items.Count - 1 To 0 Step -1
            Dim bRemoved As Boolean = False
            ' On the older path, a type already used by a phone on the address is removed, so the
            ' same type can't be added twice.
            If moSC.VersionInfo(CType(1, BBVersionInfo)) < 794 Then
                Dim oExistingPhone As CConstitAddressPhone
                For Each oExistingPhone In moMatchingAddress.Phones
                    If String.Compare(CStr(oExistingPhone.Fields(CType(6, ECONSTIT_ADDRESS_PHONEFields))), _
                            cboPhoneTypeNew.GetItemText(cboPhoneTypeNew.Items(CInt(i)))) = 0 Then
                        cboPhoneTypeNew.Items.RemoveAt(CInt(i))
                        bRemoved = True
                        Exit For
                    End If
                Next
            End If
            ' Skipped after a removal, because index i then points at a different item or past the
            ' end.
            If Not bRemoved Then
                Dim ePhoneType As EST_PhoneType
                Dim ePhoneFormat As EST_PhoneFormat
                moCTS.GetPhoneTypeAndFormat(cboPhoneTypeNew.GetItemText(cboPhoneTypeNew.Items(CInt(i))), ePhoneType, ePhoneFormat)
                ' Types that the lookup reports as phone type 3 or 4 are also removed from the add
                ' list.
                If ePhoneType = CType(4, EST_PhoneType) Or ePhoneType = CType(3, EST_PhoneType) Then
                    cboPhoneTypeNew.Items.RemoveAt(CInt(i))
                End If
            End If
        Next i
        ' Preselects the first remaining type; if every type was removed the combo stays empty and
        ' ValidateForm rejects an add.
        If cboPhoneTypeNew.Items.Count > 0 Then cboPhoneTypeNew.SelectedIndex = 0

        ' The count is taken from the matching address on both paths, even though the newer path
        ' lists the record's phones.
        If moMatchingAddress.Phones.Count > 0 Then
            With cboPhoneTypeReplace
                'Load the existing phone list
                ' When only one record exists, this will be fired after setting SelectedIndex = 0, below
                If moSC.VersionInfo(CType(1, BBVersionInfo)) < 794 Then
                    LoadPhoneCombo_Old()
                Else
                    LoadPhoneCombo_New()
                End If

                If .Items.Count > 0 Then
                    cboPhoneTypeReplace.SelectedIndex = 0
                End If
            End With
        Else
            ' With no existing phones, only the add option stays visible.
            rdReplace.Visible = False
            cboPhoneTypeReplace.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Lists the type text of each phone on the address; Replace_Old and SetLabelText_Old match on
    ''' this same field.
    ''' </summary>
    Private Sub LoadPhoneCombo_Old()
        Dim oAddressPhone As CConstitAddressPhone
        For Each oAddressPhone In moMatchingAddress.Phones
            cboPhoneTypeReplace.Items.Add(oAddressPhone.Fields(CType(6, ECONSTIT_ADDRESS_PHONEFields)))
        Next
    End Sub
    ''' <summary>
    ''' Lists field 2 of each of the record's phones, the same field that Replace_New and
    ''' SetLabelText_New match on.
    ''' </summary>
    Private Sub LoadPhoneCombo_New()
        Dim oPhoneObject As IBBDataObject
        For Each oPhoneObject In CType(moRecord, IBBPhonesParent).Phones
            cboPhoneTypeReplace.Items.Add(oPhoneObject.Fields(2))
        Next
    End Sub

    ''' <summary>
    ''' Keys are the single-letter codes found at index 12 of the result array; adding a duplicate
    ''' key would throw, so this must run only once per form.
    ''' </summary>
    Private Sub LoadCollection()
        mColstatusCollection.Add("C - Connected", PH_C)
        mColstatusCollection.Add("D - Delisted", PH_D)
        mColstatusCollection.Add("U - Unknown", PH_U)
        mColstatusCollection.Add("P - Not Published", PH_P)
    End Sub
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Handles both radio buttons, so it runs once for the button being unchecked and once for the
    ''' one being checked. The enabled states depend only on rdAddNew.
    ''' </summary>
    Private Sub rdAddNew_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdReplace.CheckedChanged, rdAddNew.CheckedChanged
        cboPhoneTypeNew.Enabled = rdAddNew.Checked
        cboPhoneTypeReplace.Enabled = Not rdAddNew.Checked
        lblExistingPhone.Enabled = Not rdAddNew.Checked
        ' Calls the selection handler directly so that the existing-number label is filled or
        ' cleared as the mode changes.
        cboPhoneTypeReplace_SelectedIndexChanged(cboPhoneTypeReplace, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Hides instead of closing, so Closed does not run and the helper objects stay alive for the
    ''' caller.
    ''' </summary>
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        mbSearchAgain = True
        Me.Hide()
    End Sub

    Private Sub cmdDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDownload.Click
        Dim sItemId As String = ""
        Dim bAddPhone As Boolean

        bAddPhone = True
        Cursor = Cursors.WaitCursor
        Try
            ' Throws an ApplicationException for a bad choice; the catch below shows its text and
            ' the form stays open.
            ValidateForm() 'Validate if user's entries are correct 

            'if the user has chosen the Add option then add the phone record
            ' To existing address and set the DNC flag according to the user's
            ' wish
            If rdAddNew.Checked Then

                With cboPhoneTypeNew
                    If .SelectedIndex > -1 Then
                        sItemId = CStr(.SelectedItem())
                    End If
                End With
                If moSC.VersionInfo(CType(1, BBVersionInfo)) < 794 Then
                    AddNew_Old(sItemId)
                Else
                    AddNew_New(sItemId)
                End If

            ElseIf rdReplace.Checked Then
                'If the user selected to replace the existing phone record
                If MsgBox("Are you sure you want to overwrite the existing phone number for phone type " & Me.cboPhoneTypeReplace.SelectedItem, _
                         MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, ModHelper.getAppTitle()) _
                         = MsgBoxResult.Ok Then

                    ' Runs only after the user confirms with OK.
                    With cboPhoneTypeReplace
                        If .SelectedIndex > -1 Then
                            sItemId = CStr(.SelectedItem())
                        End If
                    End With
                    If moSC.VersionInfo(CType(1, BBVersionInfo)) < 794 Then
                        Replace_Old(sItemId)
                    Else
                        Replace_New(sItemId)
                    End If

                End If
            End If
            ' Reached on every path that did not throw. This includes the case where the user
            ' answered Cancel to the overwrite prompt, so the record is then saved unchanged.
            moRecord.Save()
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, ModHelper.getAppTitle())
        End Try

        ' Restores the cursor on success and on error alike.
        Cursor = Cursors.Arrow
    End Sub
    ''' <summary>
    ''' Adds a phone to the matching address with the chosen type text and the result number. The
    ''' do-not-call field is written only when the checkbox is ticked: True if msDNC is Yes,
    ''' otherwise False.
    ''' </summary>
    Private Sub AddNew_Old(ByVal sItemId As String)
        Dim oPhone As CConstitAddressPhone
        oPhone = moMatchingAddress.Phones.Add
        oPhone.Fields(CType(6, ECONSTIT_ADDRESS_PHONEFields)) = sItemId
        oPhone.Fields(CType(7, ECONSTIT_ADDRESS_PHONEFields)) = _
            msOutputFieldsArray(9)
        If chkAddDNC.Checked = True Then
            oPhone.Fields(CType(13, ECONSTIT_ADDRESS_PHONEFields)) = (String.Compare(msDNC, "Yes") = 0)
        End If
        oPhone = Nothing
    End Sub
    ''' <summary>
    ''' Same as AddNew_Old, but works on the record's phones, with fields 2, 3 and 8 in place of the
    ''' address phone fields.
    ''' </summary>
    Private Sub AddNew_New(ByVal sItemId As String)
        Dim oPhone As IBBDataObject
        oPhone = CType(CType(moRecord, IBBPhonesParent).Phones.Add, IBBDataObject)
        oPhone.Fields(2) = sItemId
        oPhone.Fields(3) = msOutputFieldsArray(9)
        If chkAddDNC.Checked = True Then
            oPhone.Fields(8) = (String.Compare(msDNC, "Yes") = 0)
        End If
        oPhone = Nothing
    End Sub
    ''' <summary>
    ''' Changes only the first address phone whose type text equals sItemId; with no match, nothing
    ''' is changed.
    ''' </summary>
    Private Sub Replace_Old(ByVal sItemId As String)
        Dim oPhone As CConstitAddressPhone
        For Each oPhone In moMatchingAddress.Phones
            If String.Compare(CStr(oPhone.Fields(CType(6, ECONSTIT_ADDRESS_PHONEFields))), sItemId) = 0 Then
                oPhone.Fields(CType(7, ECONSTIT_ADDRESS_PHONEFields)) = msOutputFieldsArray(9)
                If chkAddDNC.Checked = True Then
                    oPhone.Fields(CType(13, ECONSTIT_ADDRESS_PHONEFields)) = (String.Compare(msDNC, "Yes") = 0)
                End If
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Record-phone form of Replace_Old, matching on field 2 and writing fields 3 and 8.
    ''' </summary>
    Private Sub Replace_New(ByVal sItemId As String)
        For Each oPhone As IBBDataObject In CType(moRecord, IBBPhonesParent).Phones
            If String.Compare(CStr(oPhone.Fields(2)), sItemId) = 0 Then
                oPhone.Fields(3) = msOutputFieldsArray(9)
                If chkAddDNC.Checked = True Then
                    oPhone.Fields(8) = (String.Compare(msDNC, "Yes") = 0)
                End If
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' The checks run in order and the first failure throws. When neither radio is checked the
    ''' first message applies; otherwise the chosen mode's combo must have items and a selection.
    ''' </summary>
    Private Sub ValidateForm()

        If Not rdAddNew.Checked And Not rdReplace.Checked Then
            Throw New System.ApplicationException("You must select a download option")
        ElseIf rdReplace.Checked Then
            If Me.cboPhoneTypeReplace.Items.Count = 0 Then
                Throw New System.ApplicationException("There is no existing phone type to replace. Please select to add phone number as new.")
            ElseIf Me.cboPhoneTypeReplace.SelectedIndex() < 0 Then
                Throw New System.ApplicationException("Please select an existing phone type to replace")
            End If
        Else
            If Me.cboPhoneTypeNew.Items.Count = 0 Then
                Throw New System.ApplicationException("There are no phone types defined. You must add a new phone type in Raiser's Edge first.")
            ElseIf Me.cboPhoneTypeNew.SelectedIndex() < 0 Then
                Throw New System.ApplicationException("Please select a new phone type.")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the embedded help page to a temporary file, shows it in a modal dialog and deletes
    ''' the file once the dialog is closed; the dialog is disposed whether or not an error occurs.
    ''' </summary>
    Private Sub linkInfo_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkInfo.LinkClicked
        Dim objHelp As frmMatchCodesHelp = Nothing
        Dim sTempFile As String = ""
        sTempFile = extractTextResource(Me, "SearchResultsScr.htm")
        Try
            linkInfo.LinkVisited = True
            objHelp = New frmMatchCodesHelp(sTempFile)
            objHelp.ShowDialog()
            Kill(sTempFile)
        Catch ex As Exception
            MsgBox("Unable to open link that was clicked.", MsgBoxStyle.Exclamation, ModHelper.getAppTitle())
        Finally
            If objHelp IsNot Nothing Then objHelp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The hover handlers of the three buttons show a hand cursor while the pointer is over a
    ''' button and switch back to the arrow on leave or mouse up.
    ''' </summary>
    Private Sub cmdCancel_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseHover
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub cmdCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub cmdCancel_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdCancel.MouseUp
        Me.Cursor = Cursors.Arrow
    End Sub
    Private Sub cmdCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub cmdSearch_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSearch.MouseHover
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub cmdSearch_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSearch.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub cmdSearch_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdSearch.MouseUp
        Me.Cursor = Cursors.Arrow
    End Sub
    Private Sub cmdSearch_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSearch.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub cmdDownload_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDownload.MouseHover
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub cmdDownload__MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDownload.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub cmdDownload__MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdDownload.MouseUp
        Me.Cursor = Cursors.Arrow
    End Sub
    Private Sub cmdDownload__MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDownload.MouseLeave
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' While Replace is chosen, shows the number currently stored under the selected existing type;
    ''' in add mode it clears the label. When no phone matches, the label keeps its earlier text.
    ''' </summary>
    Private Sub cboPhoneTypeReplace_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPhoneTypeReplace.SelectedIndexChanged
        Dim oPhone As CConstitAddressPhone = Nothing
        Dim sItemId As String = ""
        If Me.rdReplace.Checked Then
            With Me.cboPhoneTypeReplace
                If .SelectedIndex() > -1 Then
                    sItemId = CStr(.SelectedItem())
                End If
            End With
            If moSC.VersionInfo(CType(1, BBVersionInfo)) < 794 Then
                SetLabelText_Old(sItemId)
            Else
                SetLabelText_New(sItemId)
            End If
        Else
            lblExistingPhone.Text = String.Empty
        End If
    End Sub
    ''' <summary>
    ''' The first match wins, and field 7 of that address phone is shown unformatted.
    ''' </summary>
    Private Sub SetLabelText_Old(ByVal sItemId As String)
        Dim oPhone As CConstitAddressPhone
        For Each oPhone In moMatchingAddress.Phones
            If String.Compare(CStr(oPhone.Fields(CType(6, ECONSTIT_ADDRESS_PHONEFields))), sItemId) = 0 Then
                lblExistingPhone.Text = CStr(oPhone.Fields(CType(7, ECONSTIT_ADDRESS_PHONEFields)))
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Record-phone counterpart; shows field 3 of the first phone whose field 2 matches.
    ''' </summary>
    Private Sub SetLabelText_New(ByVal sItemId As String)
        For Each oPhone As IBBDataObject In CType(moRecord, IBBPhonesParent).Phones
            If String.Compare(CStr(oPhone.Fields(2)), sItemId) = 0 Then
                lblExistingPhone.Text = CStr(oPhone.Fields(3))
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each helper is shut down before its COM reference is released, since CloseDown needs the
    ''' live object. ReleaseComObject runs only for actual COM instances.
    ''' </summary>
    Private Sub frmSearchResultForm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        If Not moCTS Is Nothing Then
            moCTS.CloseDown()
            If System.Runtime.InteropServices.Marshal.IsComObject(moCTS) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(moCTS)
        End If
        If Not moCommon Is Nothing Then
            moCommon.CloseDown()
            If System.Runtime.InteropServices.Marshal.IsComObject(moCommon) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(moCommon)
        End If
        If Not moFF Is Nothing Then
            moFF.CloseDown()
            If System.Runtime.InteropServices.Marshal.IsComObject(moFF) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(moFF)
        End If
    End Sub
End Class
