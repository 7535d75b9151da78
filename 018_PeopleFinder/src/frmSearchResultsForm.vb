Imports System.Text.RegularExpressions

Imports Eltelix.PIA.RE7
Imports Eltelix.PIA.RE7.RELibB


Partial Friend Class frmSearchResultsForm
    Inherits System.Windows.Forms.Form
    'Member Vars
    Private moRecord As Eltelix.PIA.RE7.ConstitData.CRecord
    Private moSC As Eltelix.PIA.RE7.BBInterfaces.IBBSessionContext
    Private moCTS As Eltelix.PIA.RE7.RELibB.CCodeTablesServer
    Private moATS As Eltelix.PIA.RE7.RELibB.CAttributeTypeServer
    Private moCommon As Eltelix.PIA.RE7.RELibB.CCommonCode

    Private moOutput As PeopleFinderWS.ResponseStructure                               'my output stucture.
    Private moCandidate As New PeopleFinderWS.CandidateStructure                        'hold a candidate structure so that i don't 
    'have to loop through the entire collection
    Private moMatchingAddress As Eltelix.PIA.RE7.ConstitData.CConstitAddress

    Private mdt As New DataTable                                                        'holds the datatable.
    Private mExistingAddTable As New DataTable
    Private mAllAddressTypes As New DataTable

    Private mtooltip As ToolTip                                                         'sets the tooltip for the datagrid
    Private miCurrentRow As Int32                                                       'current row on the grid
    Private miCurrentColumn As Int32                                                    'current column on the grid
    ''' <summary>
    ''' One entry per address of the current candidate, in grid row order, holding ADD, OVERWRITE or
    ''' IGNORE.
    ''' </summary>
    Private msSelectedOptionType() As String                                            'the array of the chosen option types
    ''' <summary>
    ''' Row is the address index. Column 0 holds the chosen type text. Column 1 holds the address
    ''' type table ID for Add, or the existing address ID for Overwrite.
    ''' </summary>
    Private msSelectedAddress(,) As String                                              'holds the array of each added address
    ''' <summary>
    ''' Set while code moves the current cell or writes cells itself, so CurrentCellChanged and
    ''' RemoveCombo ignore those changes.
    ''' </summary>
    Private mbFocusChanging As Boolean = False                                          'tells whether grid is being refocused
    Private myDS As DataSet                                                             'dataset for the datagrid
    Private mbSearchAgain As Boolean                                                    'tell called form to restore data from last running


    'need to manipulate address type and preference type according
    'if matchaddresstypeID and matchprefID exists on screen
    Private msAddressType As String
    Private msPreferredType As String
    Private mbLoadingCombo As Boolean
    Private Enum AddressDated
        DatedFrom = 0
        DatedTo
    End Enum

    Private Const MAX_COLUMNS As Columns = Columns.EXISTING_ADD
    Private Enum Options
        Add
        Overwrite
        Ignore
    End Enum
    ''' <summary>
    ''' Order must match the columns built in MakeDataSet. The literal indexes 5, 6, 7 and 8 used
    ''' throughout are OPTIONTYPE, ADDTYPE, SAVE_EXISTING and EXISTING_ADD.
    ''' </summary>
    Private Enum Columns
        STREET
        CITY
        STATE
        ZIP
        ADDRESS_DATED
        OPTIONTYPE
        ADDTYPE
        SAVE_EXISTING
        EXISTING_ADD
    End Enum

    ''' <summary>
    ''' These strings are both the combo items and the values compared in the arrays and the grid,
    ''' so the text must match everywhere.
    ''' </summary>
    Private Const ADD As String = "Add"
    Private Const OVERWRITE As String = "Overwrite"
    Private Const IGNORE As String = "Ignore"

    'Private consts for datagrid column headings and ID
    Private Const ALL_ADDTYPE As String = "AddType"
    Private Const ALL_ADDTABLEID As String = "AddTableID"
    Private Const EX_ADDTYPE As String = "ExType"
    Private Const EX_ADDID As String = "EXAddID"

    Private Const HEIGHT_OFFSET As Int32 = 3
    Private Const DISPLAY_MEMBER As Integer = 0
    Private Const VALUE_MEMBER As Integer = 1
    Private Const CAT_A As String = "Best match"
    Private Const CAT_B As String = "Good match"
    Private Const CAT_C As String = "Poor match"
    Private Const CAT_D As String = "Unlikely match"

    ''' <summary>
    ''' True only after Search Again was clicked.
    ''' </summary>
    Friend ReadOnly Property searchAgain() As Boolean
        Get
            Return mbSearchAgain
        End Get
    End Property

    ''' <summary>
    ''' Must be set before the form loads, because LoadInformation fills the name list from its
    ''' Candidates.
    ''' </summary>
    Friend WriteOnly Property OutputStructure() As PeopleFinderWS.ResponseStructure
        Set(ByVal Value As PeopleFinderWS.ResponseStructure)
            moOutput = Value
        End Set
    End Property

    Friend WriteOnly Property InputAddress() As Eltelix.PIA.RE7.ConstitData.CConstitAddress
        Set(ByVal Value As Eltelix.PIA.RE7.ConstitData.CConstitAddress)
            moMatchingAddress = Value
        End Set
    End Property

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        ' Hides instead of closing so the caller can read searchAgain. Closed has not run, so the
        ' COM servers are still alive.
        mbSearchAgain = True
        Me.Hide()
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Creates the COM servers this form owns and releases in the Closed handler. OutputStructure
    ''' and InputAddress must be set before the form is shown, because Load reads the candidates and
    ''' Add reads the input address.
    ''' </summary>
    Public Sub New(ByVal oRec As ConstitData.CRecord, ByVal oSC As BBInterfaces.IBBSessionContext)
        Me.New()
        moRecord = oRec
        moSC = oSC

        moCTS = CType(ModHelper.safeCOMNew(moSC, "RELibB7.CCodeTablesServer"), RELibB.CCodeTablesServer)
        moCommon = CType(ModHelper.safeCOMNew(moSC, "RELibB7.CCommonCode"), RELibB.CCommonCode)
        moATS = CType(ModHelper.safeCOMNew(moSC, "RELibB7.CAttributeTypeServer"), RELibB.CAttributeTypeServer)

    End Sub

    Private Sub frmSearchResultsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor

        ' Any exception while loading shows a message and closes the form.
        Try
            If lsbNames.SelectedIndex > -1 Then
                lblMsg.Visible = True
            End If
            LoadInformation()
        Catch ex As Exception
            MsgBox("There was a problem in loading form", MsgBoxStyle.Exclamation, ModHelper.getAppTitle())
            Me.Close()
        End Try
        Me.Cursor = Cursors.Arrow
    End Sub

    Private Sub LoadInformation()

        Dim ocandidate As New PeopleFinderWS.CandidateStructure
        Dim sTempName As String

        'Get candidate names from the output stucture and fill the names
        For Each ocandidate In moOutput.Candidates
            ' The name is shown as First, Middle, Last joined by ", ", skipping an empty middle or
            ' last name. For example, "Ann", "", "Lee" gives "Ann, Lee". Names are added in
            ' candidate order, so the list index is also the candidate index.
            sTempName = ocandidate.First   'get the first & last names of the person.
            If ocandidate.Middle.Length > 0 Then
                sTempName &= ", " & ocandidate.Middle
            End If
            If ocandidate.Last.Length > 0 Then
                sTempName &= ", " & ocandidate.Last
            End If
            lsbNames.Items.Add(sTempName)
        Next
        'Set up the datasource with column headers, datatypes and a default value on save
        MakeDataSet()

        ' Selecting the first name raises SelectedIndexChanged, which fills the grid. MakeDataSet
        ' must run before this so the table already has its columns.
        If lsbNames.Items.Count > 0 Then
            lsbNames.SelectedIndex = 0   'automatically shows the first person's information
        End If

    End Sub

    'Make a dataset, which is the datasource for the datagrid
    Private Sub MakeDataSet()
        'Make new dataset for the datagrid
        myDS = New System.Data.DataSet("DataSet")

        'make new tables to hold the addresses and the address table entries.
        mdt.TableName = "Addresses"

        'construct the columns and place into the datatable, datagrid visible table
        mdt.Columns.Add(New DataColumn("Street"))
        mdt.Columns.Add(New DataColumn("City"))
        mdt.Columns.Add(New DataColumn("State"))
        mdt.Columns.Add(New DataColumn("Zip"))
        mdt.Columns.Add(New DataColumn("Dated", GetType(System.String)))
        mdt.Columns.Add(New DataColumn("Download Option"))
        mdt.Columns.Add(New DataColumn("Address Type"))
        mdt.Columns.Add(New DataColumn("Save", GetType(System.Boolean)))
        ' New rows start with "Copy As Alternate" checked, so Overwrite keeps a dated copy of the
        ' old address unless the user clears it.
        mdt.Columns("Save").DefaultValue = True

        mdt.Columns.Add(New DataColumn("Existing Address"))
        myDS.Tables.Add(mdt)

        'Load add types (for download add type combo)
        'add columns to add-type and existing address tables
        mAllAddressTypes.TableName = "AllAddressTypes"
        ' RemoveCombo reads item(0) of the selected row as the type text, so the display column
        ' must stay first in both combo tables.
        mAllAddressTypes.Columns.Add(New DataColumn(ALL_ADDTYPE))
        mAllAddressTypes.Columns.Add(New DataColumn(ALL_ADDTABLEID))

        ModHelper.LoadComboInTable(mAllAddressTypes, BBInterfaces.ECodeTableNumbers.ADDRESSTYPECODES, moSC, False, True)

        'existing addresses combo-set up and load
        Dim odr As DataRow = Nothing
        Dim oCA As ConstitData.CConstitAddress = Nothing

        'add types for addresses already on record (download add type combo)
        'add columns to add-type and existing address tables
        mExistingAddTable.Columns.Add(New DataColumn(EX_ADDTYPE))
        mExistingAddTable.Columns.Add(New DataColumn(EX_ADDID))

        ' One row per address already on the record. The type text is shown in the Overwrite combo
        ' and the address ID is used as its value.
        For Each oCA In CType(moRecord.Addresses, ConstitData.CConstitAddresses)
            odr = mExistingAddTable.NewRow
            odr(EX_ADDTYPE) = oCA.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.ADDRESSTYPE)
            odr(EX_ADDID) = oCA.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.ADDRESSID)
            mExistingAddTable.Rows.Add(odr)
        Next

        If System.Runtime.InteropServices.Marshal.IsComObject(oCA) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oCA)
        oCA = Nothing

    End Sub

    Private Sub cmdDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDownload.Click

        'entry requirements
        'if add is chosen, addtype must be selected
        'if overwrite is chosen, existing add must be selected

        Dim oAddress As New PeopleFinderWS.AddressStructure
        Dim sDate As String
        Dim saDt(1) As String
        Dim sAddDates() As String
        Dim iCtr As Integer

        Dim oReg As New Regex("&ndash;")

        ' Commit the choice still shown in the overlay combo into the arrays and grid before
        ' validating, otherwise the last pick would be lost.
        If cboGridCombo.Visible Then
            RemoveCombo()
        End If

        Dim sScoreType As String = "Address Score"
        ' The whole score string followed by the category letter. It is stored as text in every
        ' score attribute added below.
        Dim sScoreVal As String = moCandidate.Scores & " " & moCandidate.Category

        Me.Cursor = Cursors.WaitCursor

        If ValidateForm() = True Then
            Dim iAddressCounter As Integer
            Dim sDateParts() As String
            Dim oRecordAddress As ConstitData.CConstitAddress
            Dim sOverwriteID As String

            ' An exception while applying any row skips the Save below and leaves the dialog open
            ' after the message.
            Try
                'Start looping thru the datagrid and process the records based on the action specified in the
                'download option combobox column
                For iAddressCounter = 0 To moCandidate.Addresses.Length - 1
                    oAddress = moCandidate.Addresses(iAddressCounter)

                    'create the appropriate dates for saving into RE.
                    If chkAddDated.Checked = True Then
                        'clear dates array before reuse
                        System.Array.Clear(saDt, 0, saDt.Length)

                        iCtr = 0

                        ' Dated holds a from part and a to part joined by "-". Each part is
                        ' month/day/year, month/year, or anything else, which gives "".
                        sAddDates = Regex.Split(oAddress.Dated, "-")

                        'for each item in sAddDates, split by slash and put into new array
                        For Each sDate In sAddDates

                            sDateParts = sDate.Split("/"c)

                            'just grab the value of the record.
                            If sDateParts.Length = 3 Then                               'there is month, day, and year
                                ' Three parts are taken as a full month/day/year and stored
                                ' unchanged.
                                saDt(iCtr) = sDate
                            ElseIf sDateParts.Length = 2 Then                 'catches bad input data
                                'both 0

                                If Val(sDateParts(0)) = 0 And Val(sDateParts(1)) = 0 Then
                                    saDt(iCtr) = ""

                                ' A zero month becomes January, so "0/2005" gives "01/2005". A
                                ' zero year takes the current year, so "7/0" gives "7/" plus this
                                ' year.
                                ElseIf Val(sDateParts(0)) = 0 And Val(sDateParts(1)) > 0 Then 'month is 0
                                    'set to the first month of the year
                                    saDt(iCtr) = "01/" & sDateParts(1)
                                Else
                                    'year is 0
                                    If Val(sDateParts(1)) = 0 Then
                                        saDt(iCtr) = sDateParts(0) & "/" & DateTime.Today.Year
                                    Else
                                        ' A month and a year, such as "7/2005", are stored unchanged.
                                        saDt(iCtr) = sDate
                                    End If
                                End If

                            Else
                                ' Anything other than two or three slash parts is stored as an
                                ' empty date.
                                saDt(iCtr) = ""
                            End If
                            ' Slot 0 receives the from date and slot 1 the to date, in the order
                            ' they appear in Dated.
                            iCtr = iCtr + 1

                        Next
                    End If

                    'spin thru the option column to see what actions were selected.
                    Select Case msSelectedOptionType(iAddressCounter)
                        Case ADD

                            'add the addresses from the output, disregard the workflow path taken
                            Dim oCA As ConstitData.CConstitAddress = CType(moRecord.Addresses, ConstitData.CConstitAddresses).Add
                            oCA.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.ADDRESS) = oAddress.Street
                            oCA.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.POSTCITY) = oAddress.City
                            oCA.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.POSTSTATE) = oAddress.State
                            oCA.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.POSTZIP) = oAddress.Zip
                            ' Column 0 is the type display text picked from the address type code
                            ' table, not its ID.
                            oCA.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.ADDRESSTYPE) = msSelectedAddress(iAddressCounter, 0)
                            ' An added address is never made preferred, so the record's preferred
                            ' address stays as it was.
                            oCA.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.PREFERREDADDRESS) = False
                            ' Routing info comes from the address set through InputAddress, so
                            ' that property must be set before an Add is downloaded.
                            oCA.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.MAROUTINGINFO) = moMatchingAddress.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.MAROUTINGINFO)

                            If chkAddDated.Checked = True Then
                                'set dates - or don't.
                                oCA.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.FROMDATE) = saDt(AddressDated.DatedFrom)   'from date
                                oCA.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.TODATE) = saDt(AddressDated.DatedTo)   'to date
                            End If

                            'add the quality scores as the attribute for this piece of data if the box is checked.
                            If Me.chkAttribute.Checked = True Then
                                ' Creates the "Address Score" attribute type on first use. Later
                                ' calls find it and do nothing.
                                AddAttributeType(sScoreType, BBInterfaces.bbAttributeTypes.bbTYPEText, BBInterfaces.bbAttributeRecordTypes.bbRECTYPEAddress)
                                Dim oAttrib As BBInterfaces.IBBAttribute = CType(oCA.Attributes.Add, BBInterfaces.IBBAttribute)
                                oAttrib.Fields(BBInterfaces.EattributeFields.ATTRIBUTETYPEID) = CType(moATS, RELibB.CAttributeTypeServer).GetAttributeTypeID(sScoreType, BBInterfaces.bbAttributeRecordTypes.bbRECTYPEAddress)
                                oAttrib.Fields(BBInterfaces.EattributeFields.ALPHADATA) = sScoreVal 'e.g. "72 B"
                                oAttrib = Nothing
                            End If
                            oCA = Nothing

                        Case OVERWRITE

                            ' For Overwrite, column 1 holds the ID of an address already on the
                            ' record. Only that address's street, city, state, zip, dates and
                            ' optional attribute are replaced. Its type, preference and other
                            ' flags stay.
                            sOverwriteID = msSelectedAddress(iAddressCounter, 1)

                            'get existing address from worksheet
                            oRecordAddress = CType(moRecord.Addresses, ConstitData.CConstitAddresses).Item(sOverwriteID)

                            'if record is marked save existing address
                            If CBool(Me.dgAddresses.Item(iAddressCounter, Columns.SAVE_EXISTING)) Then
                                'create new address, copy info from existing address into new
                                Dim oCANew As ConstitData.CConstitAddress = CType(moRecord.Addresses, ConstitData.CConstitAddresses).Add()
                                oCANew.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.SAVEEXISTINGADD) = False

                                oCANew.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.ADDRESS) =
                                    oRecordAddress.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.ADDRESS)
                                oCANew.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.POSTCITY) =
                                    oRecordAddress.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.POSTCITY)
                                oCANew.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.POSTSTATE) =
                                    oRecordAddress.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.POSTSTATE)
                                oCANew.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.POSTZIP) =
                                    oRecordAddress.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.POSTZIP)
                                oCANew.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.ADDRESSTYPE) =
                                    oRecordAddress.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.ADDRESSTYPE)
                                oCANew.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.PREFERREDADDRESS) =
                                    oRecordAddress.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.PREFERREDADDRESS)
                                oCANew.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.MAROUTINGINFO) =
                                    oRecordAddress.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.MAROUTINGINFO)
                                oCANew.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.MISSINGPOSTAL) =
                                    oRecordAddress.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.MISSINGPOSTAL)
                                oCANew.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.INVALIDADDRESS) =
                                    oRecordAddress.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.INVALIDADDRESS)
                                oCANew.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.DONOTMAIL) =
                                    oRecordAddress.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.DONOTMAIL)
                                oCANew.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.DONOTMAILCODE) =
                                    oRecordAddress.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.DONOTMAILCODE)
                                oCANew.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.ADDRESSVERIFIED) =
                                    oRecordAddress.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.ADDRESSVERIFIED)
                                oCANew.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.VERIFICATIONDATE) =
                                    oRecordAddress.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.VERIFICATIONDATE)
                                oCANew.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.V7FREEFORMLINE5) =
                                    oRecordAddress.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.V7FREEFORMLINE5)
                                oCANew.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.ADDEDBY) =
                                    oRecordAddress.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.ADDEDBY)
                                oCANew.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.LASTDESIGNATIONLOOKUP) =
                                    oRecordAddress.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.LASTDESIGNATIONLOOKUP)
                                oCANew.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.DATEADDED) =
                                    oRecordAddress.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.DATEADDED)
                                oCANew.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.PENDING) =
                                    oRecordAddress.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.PENDING)

                                ' The preserved copy keeps its original from date, and its to date
                                ' is set to today.
                                oCANew.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.FROMDATE) =
                                    oRecordAddress.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.FROMDATE)

                                'set end date = current date
                                oCANew.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.TODATE) =
                                    System.DateTime.Today

                                oCANew.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.SAVEEXISTINGADD) = False

                                oCANew = Nothing
                            End If

                            'modify old address accordingly
                            Dim oCA As ConstitData.CConstitAddress = CType(moRecord.Addresses, ConstitData.CConstitAddresses).Item(sOverwriteID)

                            'overwrite existing record with new record from website
                            oCA.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.ADDRESS) = oAddress.Street
                            oCA.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.POSTCITY) = oAddress.City
                            oCA.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.POSTSTATE) = oAddress.State
                            oCA.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.POSTZIP) = oAddress.Zip


                            If chkAddDated.Checked = True Then
                                oCA.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.FROMDATE) = saDt(AddressDated.DatedFrom)   'from date
                                oCA.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.TODATE) = saDt(AddressDated.DatedTo)   'to date
                            End If

                            'add the quality scores as the attribute for this piece of data if the box is checked.
                            If Me.chkAttribute.Checked = True Then
                                AddAttributeType(sScoreType, BBInterfaces.bbAttributeTypes.bbTYPEText, BBInterfaces.bbAttributeRecordTypes.bbRECTYPEAddress)
                                Dim oAttrib As BBInterfaces.IBBAttribute = CType(oCA.Attributes.Add, BBInterfaces.IBBAttribute)
                                oAttrib.Fields(BBInterfaces.EattributeFields.ATTRIBUTETYPEID) = CType(moATS, RELibB.CAttributeTypeServer).GetAttributeTypeID(sScoreType, BBInterfaces.bbAttributeRecordTypes.bbRECTYPEAddress)
                                oAttrib.Fields(BBInterfaces.EattributeFields.ALPHADATA) = sScoreVal 'e.g. "72 B"
                                oAttrib = Nothing
                            End If

                            oCA = Nothing
                            ' oRecordAddress was fetched separately from oCA, so it is released
                            ' once both are done with.
                            If System.Runtime.InteropServices.Marshal.IsComObject(oRecordAddress) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oRecordAddress)
                            oRecordAddress = Nothing

                        Case IGNORE
                            'Don't add the address to the record

                    End Select
                Next

                'done, save the record and close out.
                moRecord.Save()

                Me.Close()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, ModHelper.getAppTitle())
            End Try
        End If
        Me.Cursor = Cursors.Arrow
    End Sub
    'Added validations in case any address modification is selected then both the types and address types have to be chosen
    Private Function ValidateForm() As Boolean
        Dim iCt As Integer
        Dim bIsValid As Boolean = True

        ' Stops at the first row that picks Add or Overwrite without a value in column 6, so only
        ' one message is shown. Column 6 also holds the existing address type for Overwrite, so
        ' this one check covers both options.
        For iCt = 0 To moCandidate.Addresses.Length - 1
            If (String.Compare(Me.dgAddresses.Item(iCt, Columns.OPTIONTYPE).ToString, ADD) = 0 Or String.Compare(Me.dgAddresses.Item(iCt, Columns.OPTIONTYPE).ToString, OVERWRITE) = 0) _
                AndAlso Me.dgAddresses.Item(iCt, Columns.ADDTYPE).ToString.Length = 0 Then
                MsgBox("You must select a valid address type to add or overwrite an address.", MsgBoxStyle.Exclamation, ModHelper.getAppTitle())
                bIsValid = False
                Exit For
            End If
        Next

        Return bIsValid
    End Function

    Private Sub lsbNames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsbNames.SelectedIndexChanged

        'gets listbox item that's been selected by user and uses it to populate datagrid
        Dim iCurrentIndex As Int32

        Dim oAddress As New PeopleFinderWS.AddressStructure   'work on address level
        Dim sErrMsg As String

        moCandidate = Nothing

        With lsbNames
            If .SelectedIndex > -1 Then
                iCurrentIndex = .SelectedIndex
                lblMsg.Visible = True
            End If
            lblMsg.Text = "The following addresses were found for " & .SelectedItem
        End With

        ' Relies on the list index equalling the candidate index. With no selection, iCurrentIndex
        ' stays 0.
        moCandidate = CType(moOutput.Candidates(iCurrentIndex), PeopleFinderWS.CandidateStructure)

        'assign the scores and category for a candidate.
        ParseScores(moCandidate.Scores)
        lblCatValue.Text = moCandidate.Category & " - " & InterpretCategory(moCandidate.Category)
        cboGridCombo.Focus()

        'remove combos before populating datagrid
        RemoveCombo()

        If Not moCandidate.Addresses Is Nothing Then
            LoadDataGrid()
        Else
            Me.dgAddresses.DataSource = Nothing
            dgAddresses.Refresh()
            sErrMsg = String.Format("No address was found for {0}.", lsbNames.SelectedItem)
            MsgBox(sErrMsg, MsgBoxStyle.Exclamation, ModHelper.getAppTitle())
        End If

    End Sub

    Private Sub LoadDataGrid()

        ' Both arrays are resized to this candidate's address count and reset. Entries are
        ' addressed by grid row.
        ReDim msSelectedAddress(moCandidate.Addresses.Length - 1, 1)
        ReDim msSelectedOptionType(moCandidate.Addresses.Length - 1)

        Dim odr As DataRow
        Dim oAddress As PeopleFinderWS.AddressStructure
        Dim iCounter As Integer = 0

        'clear the dataset
        mdt.Rows.Clear()

        'fill w/ the use of the existing variable against the datatable
        For Each oAddress In moCandidate.Addresses
            odr = mdt.NewRow
            odr(Columns.STREET) = oAddress.Street
            odr(Columns.CITY) = oAddress.City
            odr(Columns.STATE) = oAddress.State
            odr(Columns.ZIP) = oAddress.Zip
            odr(Columns.ADDRESS_DATED) = oAddress.Dated.Replace("&ndash", "")   'strip out the dash entity
            ' Every row starts as Add with no type, matching the array entries set below. Column 7
            ' takes its default of True.
            odr(Columns.OPTIONTYPE) = ADD  'default
            odr(Columns.ADDTYPE) = ""  'default
            'save default should = true
            odr(Columns.EXISTING_ADD) = ""  'default
            mdt.Rows.Add(odr)

            msSelectedAddress(iCounter, 0) = ""
            msSelectedAddress(iCounter, 1) = "0"
            msSelectedOptionType(iCounter) = ADD
            iCounter = iCounter + 1
        Next

        dgAddresses.SetDataBinding(myDS, "Addresses")

        SetupGridColumnStyles()
    End Sub
    Private Sub SetupGridColumnStyles()
        Dim colCurr As System.Windows.Forms.DataGridTextBoxColumn
        Dim colboolBox1 As NoNullBoolColumn
        'clear styles
        dgAddresses.TableStyles.Clear()
        'set style to datatable name
        Dim myTableStyle As New System.Windows.Forms.DataGridTableStyle
        myTableStyle.MappingName = "Addresses"
        'use textbox and boolean columns to build and format columns
        '    Street
        colCurr = New System.Windows.Forms.DataGridTextBoxColumn()
        colCurr.MappingName = "Street"
        colCurr.HeaderText = "Street"
        colCurr.Width = 130
        ' Every column hooks WidthChanged to ColumnResized, so a visible overlay combo is resized
        ' with its cell.
        myTableStyle.GridColumnStyles.Add(colCurr)

        'if column is resized
        AddHandler colCurr.WidthChanged, AddressOf ColumnResized


        '    City
        colCurr = New System.Windows.Forms.DataGridTextBoxColumn()
        colCurr.MappingName = "City"
        colCurr.HeaderText = "City"
        colCurr.Width = 100
        myTableStyle.GridColumnStyles.Add(colCurr)
        AddHandler colCurr.WidthChanged, AddressOf ColumnResized

        '    State
        colCurr = New System.Windows.Forms.DataGridTextBoxColumn()
        colCurr.MappingName = "State"
        colCurr.HeaderText = "State"
        colCurr.Width = 40
        myTableStyle.GridColumnStyles.Add(colCurr)
        AddHandler colCurr.WidthChanged, AddressOf ColumnResized

        '    Zip
        colCurr = New System.Windows.Forms.DataGridTextBoxColumn()
        colCurr.MappingName = "Zip"
        colCurr.HeaderText = "Zip"
        colCurr.Width = 40
        myTableStyle.GridColumnStyles.Add(colCurr)
        AddHandler colCurr.WidthChanged, AddressOf ColumnResized

        '    Dated
        colCurr = New System.Windows.Forms.DataGridTextBoxColumn()
        colCurr.MappingName = "Dated"
        colCurr.HeaderText = "Dated"
        colCurr.Width = 55
        myTableStyle.GridColumnStyles.Add(colCurr)
        AddHandler colCurr.WidthChanged, AddressOf ColumnResized

        '    Download Option
        colCurr = New System.Windows.Forms.DataGridTextBoxColumn()
        colCurr.MappingName = "Download Option"
        ' Chr(13) & Chr(10) splits the header onto two lines.
        colCurr.HeaderText = "Download" & Chr(13) & Chr(10) & "Option"
        colCurr.Width = 75
        colCurr.NullText = ""
        myTableStyle.GridColumnStyles.Add(colCurr)
        AddHandler colCurr.WidthChanged, AddressOf ColumnResized

        '   Add Type
        colCurr = New System.Windows.Forms.DataGridTextBoxColumn()
        colCurr.MappingName = "Address Type"
        colCurr.HeaderText = "Address Type"
        colCurr.Width = 120
        colCurr.NullText = ""
        myTableStyle.GridColumnStyles.Add(colCurr)
        AddHandler colCurr.WidthChanged, AddressOf ColumnResized

        'save on new ID
        colboolBox1 = New NoNullBoolColumn
        colboolBox1.MappingName = "Save"
        colboolBox1.HeaderText = "Copy As" & Chr(13) & Chr(10) & "Alternate"
        colboolBox1.Width = 55

        ' The grid itself is read-only, so this column is toggled in dgAddresses_MouseUp rather
        ' than edited.
        colboolBox1.ReadOnly = False
        colboolBox1.AllowNull = False
        colboolBox1.TrueValue = True
        colboolBox1.FalseValue = False
        colboolBox1.NullValue = False

        myTableStyle.GridColumnStyles.Add(colboolBox1)

        AddHandler colboolBox1.WidthChanged, AddressOf ColumnResized

        'Existing Address  (used if Overwrite option is chosen) 
        colCurr = New System.Windows.Forms.DataGridTextBoxColumn()
        colCurr.MappingName = "Existing Address"
        colCurr.HeaderText = "Existing Address"
        colCurr.Width = 175
        colCurr.NullText = ""
        myTableStyle.GridColumnStyles.Add(colCurr)
        AddHandler colCurr.WidthChanged, AddressOf ColumnResized

        ' Row height is the text box height plus HEIGHT_OFFSET, which leaves room for the combo
        ' placed over a cell.
        myTableStyle.PreferredRowHeight = colCurr.TextBox.Height + HEIGHT_OFFSET
        ' Sorting stays off so grid row numbers keep matching the indexes of the address arrays.
        myTableStyle.AllowSorting = False
        myTableStyle.RowHeadersVisible = False  'hide those annoying arrows.

        'And finally add tablestyle to datagrid
        dgAddresses.TableStyles.Add(myTableStyle)
    End Sub
    Private Sub AddAttributeType(ByVal sDesc As String, ByVal lDataType As BBInterfaces.bbAttributeTypes, ByVal lRecType As BBInterfaces.bbAttributeRecordTypes)
        'first check to see if the attribute type already exists
        If CType(moATS, RELibB.CAttributeTypeServer).GetAttributeTypeID(sDesc, lRecType) = 0 Then
            Dim oATs As RELibB.CAttributeTypes
            'create a new attribute with this name and data type.
            'There DOES NOT appear to be any way to specify the warning/error level so we're forced to use the
            'standard 2.
            Dim oBBCR As BBInterfaces.IBBCOMRoomate
            oBBCR = CType(moSC, BBInterfaces.IBBCOMRoomate)
            oATs = CType(oBBCR.CreateObjectInSameApartment("RELibB7.CAttributeTypes"), RELibB.CAttributeTypes)
            With oATs
                .Init(moSC, lRecType)

                With CType(.Add, RELibB.CAttributeType)
                    .Fields(RELibB.EAttributeTypeFields.ATTRIBUTETYPE_DESCRIPTION) = sDesc
                    .Fields(RELibB.EAttributeTypeFields.ATTRIBUTETYPE_DATATYPE) = lDataType
                    .Fields(RELibB.EAttributeTypeFields.ATTRIBUTETYPE_RECORDTYPE) = lRecType
                    .Fields(RELibB.EAttributeTypeFields.ATTRIBUTETYPE_DISPLAYORDER) = oATs.Count
                End With
                .Save()
                .CloseDown()
            End With
            If System.Runtime.InteropServices.Marshal.IsComObject(oATs) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oATs)
            oATs = Nothing
        End If
    End Sub

    Private Sub linkInfo_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linkInfo.LinkClicked
        Dim frmtemp As frmMatchCodesHelp = Nothing
        Dim sFileName As String = ""

        ' The returned file is deleted once the help dialog closes.
        sFileName = ModHelper.extractTextResource(Me, "SearchResultsScr.htm")   'extracts static string from resource file. no substitutor values

        Try
            Me.linkInfo.LinkVisited = True
            frmtemp = New frmMatchCodesHelp(sFileName)

            frmtemp.ShowDialog()
            Kill(sFileName)
        Catch ex As Exception
            MsgBox("Unable to open link that was clicked.", MsgBoxStyle.Exclamation, ModHelper.getAppTitle())
        Finally
            'dispose of form regardless of success or failure
            If Not frmtemp Is Nothing Then frmtemp.Dispose()
        End Try
    End Sub


    Private Sub frmSearchResultsForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' The grid goes to the back first and PictureBox1 after it. This puts the white panel
        ' behind the grid it overlaps and keeps the overlay combo above the grid.
        Me.dgAddresses.SendToBack()
        Me.PictureBox1.SendToBack()

    End Sub


    Private Sub SetColumnComboBounds(ByVal rect As Rectangle, ByVal ocombo As ComboBox)
        ' Inset one pixel on each side so the combo sits inside the cell borders.
        ocombo.SetBounds(rect.X + dgAddresses.Location.X + 1, dgAddresses.Location.Y + rect.Y, rect.Width - 2, rect.Height)
    End Sub

    Private Function InterpretCategory(ByVal cat As String) As String
        ' Case-insensitive, so "b" also gives "Good match". Any other category returns Nothing,
        ' leaving the letter and " - " in the label.
        Select Case cat.ToUpper
            Case "A"
                Return CAT_A
            Case "B"
                Return CAT_B
            Case "C"
                Return CAT_C
            Case "D"
                Return CAT_D
        End Select
        Return Nothing
    End Function


    'this assigns the quality scores to the label text due to the 
    'splitting of the main score string
    Private Sub ParseScores(ByVal score As String)
        Dim sTemp As String
        'score is in form of "TTT, NNN, AAA, TTT, XX"
        Dim sSplitType As String
        Dim sScoreArray(5) As String
        Dim iScoreCtr As Int32

        ' Splits on commas with any whitespace around them. For example, "95, 88 ,70, 60, 78"
        ' gives SSN 95, Name 88, Address 70, DOB 60 and Composite 78. The array holds six parts
        ' and only five are shown. Missing parts leave their labels empty.
        sSplitType = "\s*\,\s*"
        Dim oReg As New Regex(sSplitType)
        iScoreCtr = 0

        For Each sTemp In oReg.Split(score)
            sScoreArray(iScoreCtr) = sTemp
            iScoreCtr += 1
        Next

        lblSSNValue.Text = sScoreArray(0)
        lblNameValue.Text = sScoreArray(1)
        lblAddValue.Text = sScoreArray(2)
        lblDOBValue.Text = sScoreArray(3)
        lblCompValue.Text = sScoreArray(4)


    End Sub

    Private Sub DataGridEvents(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles dgAddresses.DoubleClick, dgAddresses.Scroll

        cboGridCombo.Focus()
        ' A double-click or scroll commits and hides the combo, since after a scroll it would no
        ' longer sit over its cell.
        RemoveCombo()

    End Sub

    'sets up things like combo type, where it appears in the cell, etc.
    Private Sub dgAddresses_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles dgAddresses.CurrentCellChanged, dgAddresses.Click
        'this branch occurs if a new type of column is chosen

        Dim iColumn As Integer
        Dim iRow As Integer

        ' Skipped while code moves the current cell itself, because setting CurrentCell raises
        ' this event again.
        If Not mbFocusChanging Then
            'get info from current cell
            iRow = CType(Me.dgAddresses.CurrentCell, DataGridCell).RowNumber
            iColumn = CType(Me.dgAddresses.CurrentCell, DataGridCell).ColumnNumber

            ' Commits and hides any combo left from the previous cell before the new cell is
            ' handled.
            RemoveCombo()
            miCurrentColumn = iColumn
            miCurrentRow = iRow

            If miCurrentColumn = Columns.OPTIONTYPE Or miCurrentColumn = Columns.ADDTYPE Then
                'turn off column cell, set focus to current column for combobox
                mbFocusChanging = True
                Me.dgAddresses.CurrentCell = New DataGridCell(iRow, iColumn)
                mbFocusChanging = False
            End If

            ' The combo appears only over Download Option (5) and Address Type (6). Other columns
            ' return after RemoveCombo.
            If miCurrentColumn = Columns.OPTIONTYPE Then
                'set combo boxes - combo type and fill combos for current column/cell
                cboGridCombo.DataSource = Nothing
                cboGridCombo.Items.Clear()

                cboGridCombo.Items.Add(ADD)
                cboGridCombo.Items.Add(OVERWRITE)
                cboGridCombo.Items.Add(IGNORE)
                cboGridCombo.Enabled = True
                cboGridCombo.SelectedItem = msSelectedOptionType(miCurrentRow)

            ElseIf miCurrentColumn = Columns.ADDTYPE Then
                'handles the populating of the combo

                If msSelectedOptionType(miCurrentRow) = ADD Then
                    ' For Add the list holds every address type code, and for Overwrite it holds
                    ' the addresses already on the record. For Ignore the combo is emptied and
                    ' disabled.
                    cboGridCombo.DataSource = Nothing
                    cboGridCombo.DataSource = mAllAddressTypes
                    cboGridCombo.DisplayMember = ALL_ADDTYPE
                    cboGridCombo.ValueMember = ALL_ADDTABLEID
                    cboGridCombo.Enabled = True
                    If msSelectedAddress(miCurrentRow, 1).Length > 0 Then
                        'if add type has already been selected, show that as selected on re-entry into combo
                        cboGridCombo.SelectedValue = msSelectedAddress(miCurrentRow, 1)
                    Else
                        'else select the first add type in combo
                        cboGridCombo.SelectedIndex = 0
                    End If

                ElseIf msSelectedOptionType(miCurrentRow) = OVERWRITE Then
                    cboGridCombo.DataSource = Nothing
                    cboGridCombo.DataSource = mExistingAddTable
                    cboGridCombo.DisplayMember = EX_ADDTYPE
                    cboGridCombo.ValueMember = EX_ADDID
                    cboGridCombo.Enabled = True

                    If msSelectedAddress(miCurrentRow, 1).Length > 0 Then
                        'if add type has already been selected, show that as selected on re-entry into combo
                        cboGridCombo.SelectedValue = msSelectedAddress(miCurrentRow, 1)
                    Else
                        'else select the first add type in combo
                        cboGridCombo.SelectedIndex = 0
                    End If
                Else
                    cboGridCombo.DataSource = Nothing
                    cboGridCombo.Items.Clear()
                    cboGridCombo.Enabled = False
                End If

            Else
                Exit Sub
            End If

            'place readied combo in cell
            Dim r As Rectangle = dgAddresses.GetCellBounds(miCurrentRow, miCurrentColumn)
            ' The combo belongs to the form, not the grid, so the cell bounds are shifted by the
            ' grid's location.
            cboGridCombo.SetBounds(dgAddresses.Location.X + r.X, dgAddresses.Location.Y + r.Y, r.Width, r.Height)

            cboGridCombo.Visible = True

        End If

    End Sub

    Private Sub RemoveCombo()

        'reset flag and remove combo
        If Not mbFocusChanging Then
            mbFocusChanging = True
            ' Nothing is committed when the combo is hidden or has no selection.
            If cboGridCombo.Visible And cboGridCombo.SelectedIndex > -1 Then

                'add combo value to datatable
                If miCurrentColumn = Columns.OPTIONTYPE Then
                    'this gets the selected options for addresses; no changes made to addresstype
                    msSelectedOptionType(miCurrentRow) = CType(Me.cboGridCombo.SelectedItem, String)
                    Me.dgAddresses.Item(miCurrentRow, Columns.OPTIONTYPE) = Me.cboGridCombo.SelectedItem

                ElseIf miCurrentColumn = Columns.ADDTYPE Then
                    'when the address type column is selected

                    If Me.dgAddresses.Item(miCurrentRow, Columns.OPTIONTYPE) = IGNORE Then
                        'this clears the selected address value when the option is ignore
                        msSelectedAddress(miCurrentRow, 0) = ""
                        ' Ignore keeps no type or target address for this row.
                        msSelectedAddress(miCurrentRow, 1) = ""
                        Me.dgAddresses.Item(miCurrentRow, Columns.ADDTYPE) = ""

                    Else
                        'array that stores address type and ID based on row (address)/col (type=0,ID=1)
                        'for alternate/overwrite addresses
                        msSelectedAddress(miCurrentRow, 0) = CStr(Me.cboGridCombo.SelectedItem.row.item(0))
                        ' Items are rows of the bound table, so row.item(0) is the display text
                        ' and SelectedValue is the ID.
                        msSelectedAddress(miCurrentRow, 1) = CType(Me.cboGridCombo.SelectedValue, String)
                        If Me.dgAddresses.Item(miCurrentRow, Columns.OPTIONTYPE) = OVERWRITE Then
                            'display the add info on the existing address column
                            SetExistingAddress(msSelectedAddress(miCurrentRow, 1))

                        End If

                        Me.dgAddresses.Item(miCurrentRow, Columns.ADDTYPE) = Me.cboGridCombo.SelectedItem.row.item(0)

                    End If
                End If
            End If

            cboGridCombo.Visible = False
        End If

        mbFocusChanging = False
    End Sub

    Private Sub cboGridCombo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboGridCombo.LostFocus
        RemoveCombo()
    End Sub

    Private Sub cboGridCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboGridCombo.SelectedIndexChanged
        ' Static, so it is allocated on the first call and kept across later calls. Entries start
        ' at 0, the index of ADD, matching each row's default option.
        Static siPrevIndex(moCandidate.Addresses.Length) As Int32
        Dim sTxt As String

        If cboGridCombo.Visible And cboGridCombo.SelectedIndex > -1 Then
            If miCurrentColumn = Columns.OPTIONTYPE Then
                'this portion fires only if the combo changes
                If siPrevIndex(miCurrentRow) <> Me.cboGridCombo.SelectedIndex Then

                    ' A new option makes the old type or target meaningless, since the options
                    ' draw from different lists, so both cells are blanked.
                    mbFocusChanging = True

                    'blank address type column and existing address column
                    Me.dgAddresses.Item(miCurrentRow, Columns.ADDTYPE) = ""
                    Me.dgAddresses.Item(miCurrentRow, Columns.EXISTING_ADD) = ""
                    Me.dgAddresses.CurrentCell = New DataGridCell(miCurrentRow, 5)
                    siPrevIndex(miCurrentRow) = cboGridCombo.SelectedIndex
                    mbFocusChanging = False

                End If
            End If

            'if the address is chosen and the option selected
            'is overwrite, then show the rest of the address
            If miCurrentColumn = Columns.ADDTYPE And String.Compare(msSelectedOptionType(miCurrentRow), OVERWRITE) = 0 Then
                ' Only a positive numeric ID leads to an existing address being shown.
                sTxt = Me.cboGridCombo.SelectedValue
                'populates the text column with the info from the existing record
                If Val(sTxt) > 0 Then
                    'display address based on selected ID
                    SetExistingAddress(sTxt)
                End If
            End If

        End If

    End Sub
    Private Sub SetExistingAddress(ByVal sAddressID As String)
        'gets address display and places in the existing address column
        Dim oAdd As String
        Dim oCommon As BBInterfaces.IBBCommonCode2 = CType(moCommon, BBInterfaces.IBBCommonCode2)

        ' The row comes from the current cell, so callers must leave the current cell on the row
        ' being filled.
        Dim iCurID As Int32 = dgAddresses.CurrentCell.RowNumber

        Dim oCA As ConstitData.CConstitAddress = CType(moRecord.Addresses, ConstitData.CConstitAddresses).Item(sAddressID)

        With oCA
            oAdd = oCommon.BuildFullAddressNew(
                .Fields(BBInterfaces.ECONSTIT_ADDRESSFields.ADDRESS),
                .Fields(BBInterfaces.ECONSTIT_ADDRESSFields.POSTCITY),
                .Fields(BBInterfaces.ECONSTIT_ADDRESSFields.POSTSTATE),
                .Fields(BBInterfaces.ECONSTIT_ADDRESSFields.POSTZIP),
                CType(moCTS, RELibB.CCodeTablesServer).GetTableEntryID(.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.BILLINGCOUNTRY), BBInterfaces.ECodeTableNumbers.REGULARCOUNTRY, False),
                CType(moCTS, RELibB.CCodeTablesServer).GetTableEntryID(.Fields(BBInterfaces.ECONSTIT_ADDRESSFields.ADDRESSTYPE), BBInterfaces.ECodeTableNumbers.ADDRESSTYPECODES, False),
                "",
                ""
             )

            If oAdd IsNot Nothing Then
                ' Makes the address a single line for the cell. "1 Main St" CR LF "Springfield"
                ' becomes "1 Main St, Springfield".
                oAdd = oAdd.Replace(Chr(13), ",")
                oAdd = oAdd.Replace(Chr(10), " ")
            Else
                oAdd = ""
            End If

            mbFocusChanging = True
            dgAddresses.Item(iCurID, Columns.EXISTING_ADD) = oAdd
            ' Returns the current cell to the Address Type column under the guard, so no combo
            ' handling starts.
            Me.dgAddresses.CurrentCell = New DataGridCell(iCurID, 6)
            mbFocusChanging = False

            If System.Runtime.InteropServices.Marshal.IsComObject(oCA) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(oCA)
            oCA = Nothing
        End With

    End Sub
    'sets the size of the combobox according to size of column
    Private Sub ColumnResized(ByVal sender As Object, ByVal e As System.EventArgs)
        If cboGridCombo.Visible Then
            Dim oCell As DataGridCell = dgAddresses.CurrentCell
            Dim r As Rectangle = dgAddresses.GetCellBounds(oCell.RowNumber, oCell.ColumnNumber)
            SetColumnComboBounds(r, cboGridCombo)
        End If
    End Sub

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

    Private Sub dgAddresses_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgAddresses.MouseUp
        Dim hit As DataGrid.HitTestInfo = Me.dgAddresses.HitTest(e.X, e.Y)

        Try

            'toggle the value of the save column on the datagrid and the datasource
            'this determines whether the existing address is saved after a NEW or OVERWRITE address
            'is added.
            If hit.Type = DataGrid.HitTestType.Cell Then
                ' A click on column 7 flips the Save value. That value decides whether Overwrite
                ' keeps a copy of the old address.
                If hit.Column = Columns.SAVE_EXISTING Then
                    Me.dgAddresses(hit.Row, hit.Column) = Not CBool(Me.dgAddresses(hit.Row, hit.Column))
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try


    End Sub

    Private Sub dgAddresses_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgAddresses.MouseMove


        Dim hit As DataGrid.HitTestInfo = Me.dgAddresses.HitTest(e.X, e.Y)
        Dim i As Int32
        Dim r As Rectangle
        Dim sizef As SizeF
        Dim g As Graphics
        Dim s As String

        'make a tooltip if one doesn't exist
        If mtooltip Is Nothing Then
            mtooltip = New ToolTip
        End If

        Select Case hit.Type
            'if the column isn't wide enough to display the full
            'text, then show the tooltip.
            Case DataGrid.HitTestType.Cell
                Try
                    r = dgAddresses.GetCellBounds(hit.Row, hit.Column)
                    i = r.Width
                    s = dgAddresses(hit.Row, hit.Column)
                    g = Me.dgAddresses.CreateGraphics()
                    sizef = g.MeasureString(s, dgAddresses.Font)

                    ' The tooltip shows only when the measured text is wider than the cell. Any
                    ' failure while measuring turns it off.
                    If CType(sizef.Width, Int32) > i Then
                        mtooltip.SetToolTip(Me.dgAddresses, s)
                        mtooltip.Active = True
                    Else
                        mtooltip.Active = False
                    End If
                Catch
                    mtooltip.Active = False
                End Try
        End Select
    End Sub


    Private Sub frmSearchResultsForm_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        'close down com objects
        If Not moCTS Is Nothing Then
            moCTS.CloseDown()
            If System.Runtime.InteropServices.Marshal.IsComObject(moCTS) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(moCTS)
        End If
        If Not moCommon Is Nothing Then
            moCommon.CloseDown()
            If System.Runtime.InteropServices.Marshal.IsComObject(moCommon) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(moCommon)
        End If
        If Not moATS Is Nothing Then
            If System.Runtime.InteropServices.Marshal.IsComObject(moATS) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(moATS)
        End If
    End Sub

End Class
