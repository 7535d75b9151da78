' Lets the user choose which match codes qualify researched rows for transfer, remembers those
' choices in a property bag, and on OK copies qualifying rows into financial-info records for the
' current record. The three-argument constructor stores the session, record and DataSet and
' creates the property bag that Load, saveProps and doTransfer all rely on. Load fills the checked
' list in the order that the *_INDEX constants mirror, and the other methods read the checks back
' by those indexes. doTransfer builds a filter from the checks and runs eight handlers inside one
' transaction, totalling their counts in miTotalTransferred. Closing saves the checks unless the
' user cancelled.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports Eltelix.PIA.RE7.ConstitData
Imports Eltelix.PIA.RE7.BBInterfaces
Imports System.DBNull
Imports Eltelix.PIA.RE7.REAPI

Friend Class frmCopyRE

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Session context; every handler and utility call gets it, and its Transactor wraps the whole
    ''' transfer.
    ''' </summary>
    Private moSC As IBBSessionContext
    Private moProps As CWealthFinderPropertyBag
    ''' <summary>
    ''' The record that receives the transferred financial-info records and is checked for existing
    ''' ones.
    ''' </summary>
    Private moRec As CRecord
    ''' <summary>
    ''' The source data; each handler's init receives it, and the handlers return the table they
    ''' read rows from.
    ''' </summary>
    Private moDS As DataSet
    ''' <summary>
    ''' Reset to zero at the start of each doTransfer, then raised by transferAll directly and by
    ''' the counts that the gift and FEC transfers return.
    ''' </summary>
    Private miTotalTransferred As Integer    '  keep track of the total # of records transferred
    ''' <summary>
    ''' Decides whether Closing saves the checks: set True by Cancel, False after a successful
    ''' transfer, and left at its default False if the window is closed some other way, so those
    ''' closes also save.
    ''' </summary>
    Private mbCancel As Boolean

    ''' <summary>
    ''' Positions in lstMatchCodes, matching the order of the Add calls in Load; even indexes hold a
    ''' code and the next odd index holds its spouse variant. Reordering either side breaks
    ''' saveProps and doTransfer.
    ''' </summary>
    Const A1_INDEX As Long = 0
    Const A1S_INDEX As Long = 1
    Const A2_INDEX As Long = 2
    Const A2S_INDEX As Long = 3
    Const A3_INDEX As Long = 4
    Const A3S_INDEX As Long = 5
    Const A4_INDEX As Long = 6
    Const A4S_INDEX As Long = 7
    Const A5_INDEX As Long = 8
    Const A5S_INDEX As Long = 9
    Const B1_INDEX As Long = 10
    Const B1S_INDEX As Long = 11
    Const B2_INDEX As Long = 12
    Const B2S_INDEX As Long = 13
    Const N1_INDEX As Long = 14
    Const N1S_INDEX As Long = 15
    Const Z1_INDEX As Long = 16
    Const Z1S_INDEX As Long = 17
    Const Z4_INDEX As Long = 18
    Const Z4S_INDEX As Long = 19

    ''' <summary>
    ''' Only this constructor sets the fields and creates the property bag; the designer constructor
    ''' runs first so the controls exist.
    ''' </summary>
    Public Sub New(ByVal oSC As IBBSessionContext, ByVal oRec As CRecord, ByVal oDS As DataSet)
        MyClass.New()
        moDS = oDS
        moRec = oRec
        moSC = oSC
        moProps = New CWealthFinderPropertyBag(moSC)
    End Sub


    ''' <summary>
    ''' Each item's initial check state comes from the saved property-bag flag of the same code, so
    ''' the dialog reopens with the last saved choices.
    ''' </summary>
    Private Sub frmCopyRE_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'add match codes, along with their bool values:
        lstMatchCodes.Items.Add("A1  (First Name, Last Name, Home Addr, Zip)", moProps.A1Copy)
        lstMatchCodes.Items.Add("A1S (Spouse First Name, Spouse Last Name, Home Addr, Zip)", moProps.A1SCopy)
        lstMatchCodes.Items.Add("A2  (Last Name, Home Addr, Zip)", moProps.A2Copy)
        lstMatchCodes.Items.Add("A2S (Spouse Last Name, Home Addr, Zip)", moProps.A2SCopy)
        lstMatchCodes.Items.Add("A3  (First Name, Last Name, Exact DOB)", moProps.A3Copy)
        lstMatchCodes.Items.Add("A3S (Spouse First Name, Spouse Last Name, Spouse Exact DOB))", moProps.A3SCopy)
        lstMatchCodes.Items.Add("A4  (First Name, Last Name, Co. Name, Co. Addr)", moProps.A4Copy)
        lstMatchCodes.Items.Add("A4S (Spouse First Name, Spouse Last Name, Spouse Co. Name, " & _
            "Spouse Co. Addr)", moProps.A4SCopy)
        lstMatchCodes.Items.Add("A5  (First Name, Last Name, Exact Phone #)", moProps.A5Copy)
        lstMatchCodes.Items.Add("A5S (Spouse First Name, Spouse Last Name, Exact Phone #)", moProps.A5SCopy)

        lstMatchCodes.Items.Add("B1  (Full Name, Zip)", moProps.B1Copy)
        lstMatchCodes.Items.Add("B1S (Spouse Full Name, Zip)", moProps.B1SCopy)
        lstMatchCodes.Items.Add("B2  (Full Name, Zip Proximity)", moProps.B2Copy)
        lstMatchCodes.Items.Add("B2S (Spouse Full Name, Zip Proximity)", moProps.B2SCopy)

        lstMatchCodes.Items.Add("N1  (First Name, Last Name)", moProps.N1Copy)
        lstMatchCodes.Items.Add("N1S (Spouse First Name, Spouse Last Name)", moProps.N1SCopy)

        lstMatchCodes.Items.Add("Z1  (First Name, Last Name, First 3 Zip Digits)", moProps.Z1Copy)
        lstMatchCodes.Items.Add("Z1S (Spouse First Name, Spouse Last Name, First 3 Zip " & _
            "Digits)", moProps.Z1SCopy)
        lstMatchCodes.Items.Add("Z4  (First Name, Last Name, First 3 Co. Zip Digits)", moProps.Z4Copy)
        lstMatchCodes.Items.Add("Z4S (Spouse First Name, Spouse Last Name, First 3 Co. Zip " & _
            "Digits)", moProps.Z4SCopy)
    End Sub

    ''' <summary>
    ''' When the pointer moves over the form itself, rather than a label, both hover borders are
    ''' cleared.
    ''' </summary>
    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        Me.lblOK.BorderStyle = BorderStyle.None
        Me.lblCancel.BorderStyle = BorderStyle.None
    End Sub

    ''' <summary>
    ''' A single border on the label under the pointer acts as a hover highlight; the other label's
    ''' border is cleared in case its MouseLeave was missed.
    ''' </summary>
    Private Sub lblOK_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOK.MouseEnter
        If System.Type.GetType("Mono.Runtime") IsNot Nothing Then Return ' Mono: a new border recreates the label's window and loses the click
        Me.lblOK.BorderStyle = BorderStyle.FixedSingle
        Me.lblCancel.BorderStyle = BorderStyle.None
    End Sub

    Private Sub lblOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOK.MouseLeave
        Me.lblOK.BorderStyle = BorderStyle.None
    End Sub

    Private Sub lblCancel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCancel.MouseEnter
        If System.Type.GetType("Mono.Runtime") IsNot Nothing Then Return ' Mono: a new border recreates the label's window and loses the click
        Me.lblOK.BorderStyle = BorderStyle.None
        Me.lblCancel.BorderStyle = BorderStyle.FixedSingle
    End Sub

    Private Sub lblCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCancel.MouseLeave
        Me.lblCancel.BorderStyle = BorderStyle.None
    End Sub

    ''' <summary>
    ''' Closed follows Closing, so saveProps has already used the bag before it is disposed here;
    ''' the field is then cleared so the bag is not used again.
    ''' </summary>
    Private Sub frmCopyRE_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        If (Not moProps Is Nothing) Then
            CType(moProps, IDisposable).Dispose()
            moProps = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Copies each check state into the matching property-bag flag by index, then persists the bag.
    ''' Runs from Closing, so it also saves after a successful transfer.
    ''' </summary>
    Private Sub saveProps()
        With (moProps)
            .A1Copy = lstMatchCodes.GetItemChecked(A1_INDEX)
            .A1SCopy = lstMatchCodes.GetItemChecked(A1S_INDEX)
            .A2Copy = lstMatchCodes.GetItemChecked(A2_INDEX)
            .A2SCopy = lstMatchCodes.GetItemChecked(A2S_INDEX)
            .A3Copy = lstMatchCodes.GetItemChecked(A3_INDEX)
            .A3SCopy = lstMatchCodes.GetItemChecked(A3S_INDEX)
            .A4Copy = lstMatchCodes.GetItemChecked(A4_INDEX)
            .A4SCopy = lstMatchCodes.GetItemChecked(A4S_INDEX)
            .A5Copy = lstMatchCodes.GetItemChecked(A5_INDEX)
            .A5SCopy = lstMatchCodes.GetItemChecked(A5S_INDEX)
            .B1Copy = lstMatchCodes.GetItemChecked(B1_INDEX)
            .B1SCopy = lstMatchCodes.GetItemChecked(B1S_INDEX)
            .B2Copy = lstMatchCodes.GetItemChecked(B2_INDEX)
            .B2SCopy = lstMatchCodes.GetItemChecked(B2S_INDEX)
            .N1Copy = lstMatchCodes.GetItemChecked(N1_INDEX)
            .N1SCopy = lstMatchCodes.GetItemChecked(N1S_INDEX)
            .Z1Copy = lstMatchCodes.GetItemChecked(Z1_INDEX)
            .Z1SCopy = lstMatchCodes.GetItemChecked(Z1S_INDEX)
            .Z4Copy = lstMatchCodes.GetItemChecked(Z4_INDEX)
            .Z4SCopy = lstMatchCodes.GetItemChecked(Z4S_INDEX)

            .savePropertyBag()

        End With
    End Sub

    ''' <summary>
    ''' Shared loop for the six handlers that expose both IMultiRecordTransfer and IRETransfer. A
    ''' row is transferred only if its MC is not null, no financial-info record with its FullHash
    ''' exists on moRec yet, and its match code passes the filter. Only successful adds are counted,
    ''' and the count goes straight into miTotalTransferred.
    ''' </summary>
    Private Sub transferAll(ByVal lFilter As Utils.MCFilterFlags, ByVal o As IMultiRecordTransfer)
        Dim iCount As Integer = 0
        Dim bRC As Boolean
        Dim oRow As DataRow
        Dim x As Integer
        Dim oHandler As CREIntegrationUtils
        Dim sMsg As String
        Dim dt As DataTable

        With (o)
            ' init has to run before srcDataTable, because the handler gets the DataSet, session
            ' and record from it.
            .init(moDS, moSC, moRec)

            ' The same object is cast to IRETransfer here, so a handler lacking that interface
            ' fails the cast and rolls back the whole transfer.
            dt = CType(o, IRETransfer).srcDataTable()
            For Each oRow In dt.Rows
                If (TypeOf oRow.Item("MC") Is DBNull = False) Then
                    ' Appending "" turns the hash value into a string for the lookup; x is passed
                    ' in here and reset before the add below.
                    If (Not Utils.REFinancialInfoRecordExists(moSC, moRec, oRow.Item("FullHash") & "", x)) Then

                        ' Example: with only A1 and B2 checked, a row whose MC is A1 passes and
                        ' one whose MC is N1 is skipped, as decided by matchCodeValid against the
                        ' combined flags.
                        If (Utils.matchCodeValid(oRow.Item("MC"), lFilter) = True) Then

                            x = 0

                            ' A new helper is made per row and bound to that row's hash; closeDown
                            ' runs after every add attempt, whether or not it succeeded.
                            oHandler = New CREIntegrationUtils(o, moSC, moRec, oRow.Item("FullHash"))
                            sMsg = ""
                            bRC = oHandler.addREFinancialInfoRecord(o, sMsg, x, True)
                            ' A failed add is not counted, and the loop keeps going. Any failure
                            ' message in sMsg is not shown.
                            If (bRC = True) Then
                                iCount += 1
                            End If
                            oHandler.closeDown()
                        End If
                    End If
                End If
            Next
        End With

        miTotalTransferred += iCount
    End Sub

    ''' <summary>
    ''' Gifts are handled whole by the handler's own transferAll after init; its count is returned
    ''' rather than added here, and the caller adds it.
    ''' </summary>
    Private Function transferAllGifts(ByVal lFilter As Utils.MCFilterFlags, ByVal o As CPhilHandler) As Integer
        Dim iCount As Integer = 0

        With (o)
            .init(moDS, moSC, moRec)
            iCount = .transferAll(lFilter)
        End With

        Return iCount
    End Function

    ''' <summary>
    ''' Same pattern as the gift transfer, using the FEC handler's own transferAll.
    ''' </summary>
    Private Function transferAllFEC(ByVal lFilter As Utils.MCFilterFlags, ByVal o As CFECHandler) As Integer
        Dim iCount As Integer = 0

        With (o)
            .init(moDS, moSC, moRec)
            iCount = .transferAll(lFilter)
        End With

        Return iCount
    End Function
    ''' <summary>
    ''' Both the link and plain click events close without saving, because mbCancel makes Closing
    ''' skip saveProps.
    ''' </summary>
    Private Sub lblCancel_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblCancel.LinkClicked
        mbCancel = True
        Me.Close()
    End Sub

    Private Sub lblCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblCancel.Click
        mbCancel = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' OK answers both its Click and its LinkClicked events with the same transfer.
    ''' </summary>
    Private Sub lblOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOK.Click
        doTransfer()

    End Sub

    Private Sub lblOK_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblOK.LinkClicked
        doTransfer()

    End Sub
    ''' <summary>
    ''' Runs before Closed disposes the property bag, which is the last point where the checks can
    ''' be saved.
    ''' </summary>
    Private Sub frmCopyRE_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If mbCancel = False Then
            saveProps()
        End If

    End Sub

    ''' <summary>
    ''' Builds a bit filter from the checks, then runs all handlers in one transaction. On success
    ''' it shows the total and closes; on any exception it rolls back and leaves the dialog open so
    ''' the user can change the choices and retry.
    ''' </summary>
    Private Sub doTransfer()
        Dim lFilter As Utils.MCFilterFlags = 0

        With (Me)

            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

            'determine which match codes are being used as criteria
            If (Me.lstMatchCodes.GetItemChecked(A1_INDEX)) Then
                lFilter = lFilter Or Utils.MCFilterFlags.mctA1
            End If
            If (Me.lstMatchCodes.GetItemChecked(A1S_INDEX)) Then
                lFilter = lFilter Or Utils.MCFilterFlags.mctA1S
            End If
            If (Me.lstMatchCodes.GetItemChecked(A2_INDEX)) Then
                lFilter = lFilter Or Utils.MCFilterFlags.mctA2
            End If
            If (Me.lstMatchCodes.GetItemChecked(A2S_INDEX)) Then
                lFilter = lFilter Or Utils.MCFilterFlags.mctA2S
            End If
            If (Me.lstMatchCodes.GetItemChecked(A3_INDEX)) Then
                lFilter = lFilter Or Utils.MCFilterFlags.mctA3
            End If
            If (Me.lstMatchCodes.GetItemChecked(A3S_INDEX)) Then
                lFilter = lFilter Or Utils.MCFilterFlags.mctA3S
            End If
            If (Me.lstMatchCodes.GetItemChecked(A4_INDEX)) Then
                lFilter = lFilter Or Utils.MCFilterFlags.mctA4
            End If
            If (Me.lstMatchCodes.GetItemChecked(A4S_INDEX)) Then
                lFilter = lFilter Or Utils.MCFilterFlags.mctA4S
            End If
            If (Me.lstMatchCodes.GetItemChecked(A5_INDEX)) Then
                lFilter = lFilter Or Utils.MCFilterFlags.mctA5
            End If
            If (Me.lstMatchCodes.GetItemChecked(A5S_INDEX)) Then
                lFilter = lFilter Or Utils.MCFilterFlags.mctA5S
            End If
            If (Me.lstMatchCodes.GetItemChecked(B1_INDEX)) Then
                lFilter = lFilter Or Utils.MCFilterFlags.mctB1
            End If
            If (Me.lstMatchCodes.GetItemChecked(B1S_INDEX)) Then
                lFilter = lFilter Or Utils.MCFilterFlags.mctB1S
            End If
            If (Me.lstMatchCodes.GetItemChecked(B2_INDEX)) Then
                lFilter = lFilter Or Utils.MCFilterFlags.mctB2
            End If
            If (Me.lstMatchCodes.GetItemChecked(B2S_INDEX)) Then
                lFilter = lFilter Or Utils.MCFilterFlags.mctB2S
            End If
            If (Me.lstMatchCodes.GetItemChecked(N1_INDEX)) Then
                lFilter = lFilter Or Utils.MCFilterFlags.mctN1
            End If
            If (Me.lstMatchCodes.GetItemChecked(N1S_INDEX)) Then
                lFilter = lFilter Or Utils.MCFilterFlags.mctN1S
            End If
            If (Me.lstMatchCodes.GetItemChecked(Z1_INDEX)) Then
                lFilter = lFilter Or Utils.MCFilterFlags.mctZ1
            End If
            If (Me.lstMatchCodes.GetItemChecked(Z1S_INDEX)) Then
                lFilter = lFilter Or Utils.MCFilterFlags.mctZ1S
            End If
            If (Me.lstMatchCodes.GetItemChecked(Z4_INDEX)) Then
                lFilter = lFilter Or Utils.MCFilterFlags.mctZ4
            End If
            If (Me.lstMatchCodes.GetItemChecked(Z4S_INDEX)) Then
                lFilter = lFilter Or Utils.MCFilterFlags.mctZ4S
            End If


            ' Zero means nothing is checked, so no transaction is started and the user is asked to
            ' pick a code.
            If (lFilter <> 0) Then
                'lFilter is used as the search criteria to transfer records.
                Dim objs As IMultiRecordTransfer()
                Dim oFecHandler As CFECHandler
                Dim oHandler As IMultiRecordTransfer
                Dim oGiftHandler As CPhilHandler
                Try
                    ' Every handler writes inside this one transaction, so a failure in any of
                    ' them undoes the writes of those that ran before it.
                    moSC.Transactor.BeginTrans()

                    ' Fresh handler instances on every run; each goes through the shared row loop
                    ' in transferAll.
                    objs = New IMultiRecordTransfer() {New CDandBHandler, New CFoundationHandler, New CMarketGuideHandler, New CMillionHandler, New CRealestateHandler, New CSECHandler}
                    miTotalTransferred = 0    'reset
                    For Each oHandler In objs
                        transferAll(lFilter, oHandler)
                    Next

                    'Handle gifts and FEC:
                    oGiftHandler = New CPhilHandler
                    miTotalTransferred += transferAllGifts(lFilter, oGiftHandler)
                    oFecHandler = New CFECHandler
                    miTotalTransferred += transferAllFEC(lFilter, oFecHandler)

                    ' The cursor is restored before the commit and the message box, so the user
                    ' does not see a wait cursor while reading the result.
                    Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                    moSC.Transactor.Commit()

                    MsgBox("Process Complete." & ControlChars.NewLine & ControlChars.NewLine & _
                           "Records transferred: " & miTotalTransferred, MsgBoxStyle.Information, Utils.getAppTitle())

                    ' Ensures the Closing triggered just below saves the checks that were used for
                    ' this transfer.
                    mbCancel = False

                    Me.Close()
                    Exit Sub
                Catch ex As Exception
                    ' Rolls back everything from every handler, then shows the exception text. The
                    ' count built up so far is not shown.
                    moSC.Transactor.Rollback()
                    MsgBox("Error transferring information." & ControlChars.NewLine & ControlChars.NewLine & ex.Message, MsgBoxStyle.Exclamation, Utils.getAppTitle())
                    Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
                    Exit Sub
                End Try
            Else
                MsgBox("Please select at least one match code filter.", MsgBoxStyle.Information, Utils.getAppTitle())
            End If
        End With

    End Sub

End Class
