' A two-list picker control in which items move between an available list and a selected list, and
' the selected list can be reordered one item at a time. Every handler that changes a list or its
' selection ends by calling EnableButtons, which works out from current counts and selection which
' of the four buttons may act. Double-clicking a list does the same as pressing the button that
' moves items out of it. Value reads the selected list in its current order.
Partial Friend Class DualListBox

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Returns Nothing rather than an empty array when no items are chosen; otherwise it returns a
    ''' new array copied in display order.
    ''' </summary>
    Public ReadOnly Property Value() As Object()
        Get
            If lstSelected.Items.Count = 0 Then
                Return Nothing
            Else
                Dim ret(lstSelected.Items.Count - 1) As Object
                lstSelected.Items.CopyTo(ret, 0)
                Return ret
            End If
        End Get
    End Property

    ''' <summary>
    ''' Shadows hides the base Enabled, and the getter reports only lstAvailable's state. Enabling
    ''' recomputes the buttons rather than turning them all on, so a button with nothing to act on
    ''' stays off.
    ''' </summary>
    Public Shadows Property Enabled() As Boolean
        Get
            Return lstAvailable.Enabled
        End Get
        Set(ByVal Value As Boolean)
            lstAvailable.Enabled = Value
            lstSelected.Enabled = Value
            If Value = True Then
                EnableButtons()
            Else
                btnLeft.Enabled = False
                btnRight.Enabled = False
                btnUp.Enabled = False
                btnDown.Enabled = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' Focus goes to the available list if it has items, else to the selected list; nothing happens
    ''' while disabled.
    ''' </summary>
    Public Overloads Sub [Select]()
        If lstAvailable.Enabled Then
            If lstAvailable.Items.Count > 0 Then
                lstAvailable.Select()
            Else
                lstSelected.Select()
            End If
            EnableButtons()
        End If
    End Sub

    Protected Sub lstAvailable_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAvailable.DoubleClick
        btnRight_Click(sender, e)
    End Sub

    Protected Sub lstSelected_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSelected.DoubleClick
        btnLeft_Click(sender, e)
    End Sub

    Protected Sub lstAvailable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAvailable.Click
        EnableButtons()
    End Sub

    Protected Sub lblSelected_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSelected.Click, lstSelected.Click
        EnableButtons()
    End Sub

    Protected Sub btnRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRight.Click
        Dim i As Integer
        Dim oItem As Object
        ' Walks the selection backward because each Remove shrinks SelectedItems; with A, B, C
        ' selected they are appended as C, B, A.
        For i = lstAvailable.SelectedItems.Count - 1 To 0 Step -1
            oItem = lstAvailable.SelectedItems(i)
            lstSelected.Items.Add(oItem)
            lstAvailable.Items.Remove(oItem)
        Next
        EnableButtons()
    End Sub

    Protected Sub btnLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLeft.Click
        Dim i As Integer
        Dim oItem As Object
        For i = lstSelected.SelectedItems.Count - 1 To 0 Step -1
            oItem = lstSelected.SelectedItems(i)
            lstAvailable.Items.Add(oItem)
            lstSelected.Items.Remove(oItem)
        Next
        EnableButtons()
    End Sub

    Protected Sub btnUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Dim oCurItem As Object
        Dim oNewItem As Object
        oCurItem = lstSelected.SelectedItem
        ' Relies on exactly one item being selected at index 1 or higher, which EnableButtons
        ' requires before enabling btnUp.
        oNewItem = lstSelected.Items(lstSelected.SelectedIndex - 1)
        lstSelected.Items(lstSelected.SelectedIndex) = oNewItem
        lstSelected.Items(lstSelected.SelectedIndex - 1) = oCurItem
        ' Reselects the moved item so repeated presses keep moving the same item.
        lstSelected.SelectedItem = oCurItem
        EnableButtons()
    End Sub

    Protected Sub btnDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Dim oCurItem As Object
        Dim oNewItem As Object
        oCurItem = lstSelected.SelectedItem
        ' Relies on one selected item that is not the last item, as EnableButtons requires for
        ' btnDown.
        oNewItem = lstSelected.Items(lstSelected.SelectedIndex + 1)
        lstSelected.Items(lstSelected.SelectedIndex) = oNewItem
        lstSelected.Items(lstSelected.SelectedIndex + 1) = oCurItem
        lstSelected.SelectedItem = oCurItem
        EnableButtons()
    End Sub

    Protected Sub EnableButtons()
        btnRight.Enabled = (lstAvailable.Items.Count > 0 AndAlso lstAvailable.SelectedItems.Count > 0)
        btnLeft.Enabled = (lstSelected.Items.Count > 0 AndAlso lstSelected.SelectedItems.Count > 0)
        btnUp.Enabled = (lstSelected.Items.Count > 0 AndAlso lstSelected.SelectedItems.Count = 1 AndAlso lstSelected.SelectedIndex > 0)
        ' With 4 items and index 3 selected, 3 < 3 is false, so Down stays disabled at the bottom.
        btnDown.Enabled = (lstSelected.Items.Count > 0 AndAlso lstSelected.SelectedItems.Count = 1 AndAlso lstSelected.SelectedIndex < lstSelected.Items.Count - 1)
    End Sub

End Class
