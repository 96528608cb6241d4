<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' xUnit builds a new instance for each test, so Manager, Frm and Elsewhere are fresh each time.
''' The assembly attribute runs tests one at a time because they share the system clipboard and
''' keyboard focus.
''' </summary>
Public Class ContextMenuManagerTests
    Private ReadOnly Manager As New ContextMenuManager
    Private ReadOnly Frm As New Form
    ''' <summary>
    ''' A focus target outside the boxes, so that a box can lose focus and gain it again.
    ''' </summary>
    Private ReadOnly Elsewhere As New Button

    ''' <summary>Registers the boxes on a shown form.</summary>
    Private Sub Show(ParamArray boxes() As Control)
        For i As Integer = 0 To boxes.Length - 1
            ' Boxes start at 60 and are spaced 30 apart, so they stay clear of each other and of
            ' Elsewhere at the top.
            boxes(i).Top = 30 * i + 60
        Next
        Frm.Controls.AddRange(boxes)
        Frm.Controls.Add(Elsewhere)
        Manager.SetAllTextboxes(Frm)
        Frm.Show()
        ' Pumps pending messages so handles exist and the form is shown before any focus or click.
        Application.DoEvents()
    End Sub

    ''' <summary>Selects text, then gives the box focus so that the menu's states follow it.</summary>
    Private Sub FocusOn(box As TextBoxBase, start As Integer, length As Integer)
        ' Moving focus away first means the box gets a fresh focus event even if it was already
        ' focused. That forces the menu states to be worked out again.
        Elsewhere.Focus()
        Application.DoEvents()
        ' The selection is set before focusing so that the state computed on focus already sees
        ' it.
        box.Select(start, length)
        box.Focus()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub SetAllTextboxesReachesEveryEditableBox()
        Dim txt As New TextBox, rich As New RichTextBox, masked As New MaskedTextBox, cbo As New ComboBox
        Dim list As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Dim btn As New Button, panel As New Panel, group As New GroupBox
        group.Controls.AddRange(New Control() {rich, masked, cbo, list})
        panel.Controls.AddRange(New Control() {group, btn})
        Frm.Controls.AddRange(New Control() {panel, txt})
        Manager.SetAllTextboxes(Frm)
        For Each box As Control In New Control() {txt, rich, masked, cbo}
            ' Each box gets eight items. The tests click index 0 Undo, 2 Cut, 3 Copy, 4 Paste, 5
            ' Delete and 7 Select all.
            Assert.Equal(8, box.ContextMenuStrip.Items.Count)
        Next
        ' A DropDownList combo has no editable text and is skipped, as is the button.
        Assert.Null(list.ContextMenuStrip)
        Assert.Null(btn.ContextMenuStrip)

        Dim lone As New TextBox
        Manager.AddControl(lone)
        ' A box added later gets the very same ContextMenuStrip instance.
        Assert.Same(txt.ContextMenuStrip, lone.ContextMenuStrip)
    End Sub

    <Fact>
    Public Sub MenuEditsTheFocusedBoxThroughTheClipboard()
        Dim txt As New TextBox With {.Text = "hello world"}
        Dim other As New TextBox With {.Text = "other"}
        Show(txt, other)
        Dim items As ToolStripItemCollection = txt.ContextMenuStrip.Items
        FocusOn(txt, 0, 5)
        ' Selection 0..5 is "hello". Copy puts it on the clipboard, Cut leaves " world", and Paste
        ' inserts "hello" at the caret at 0.
        items(3).PerformClick()
        Assert.Equal("hello", Clipboard.GetText())
        items(2).PerformClick()
        Assert.Equal(" world", txt.Text)
        items(4).PerformClick()
        Assert.Equal("hello world", txt.Text)
        ' Selection 5..11 is " world". Delete leaves "hello", and Select all then selects all 5
        ' characters.
        FocusOn(txt, 5, 6)
        items(5).PerformClick()
        Assert.Equal("hello", txt.Text)
        items(7).PerformClick()
        Assert.Equal(5, txt.SelectionLength)
        ' Only the focused box is edited.
        Assert.Equal("other", other.Text)
        ' The Delete key stays the box's own, whatever state the menu was left in.
        FocusOn(txt, 0, 5)
        txt.Select(0, 0)
        ' &H100 is WM_KEYDOWN. PreProcessMessage returning False means the Delete key was not
        ' taken as a menu shortcut, and the unchanged text shows nothing was deleted.
        Dim del As Message = Message.Create(txt.Handle, &H100, New IntPtr(Keys.Delete), IntPtr.Zero)
        Assert.False(txt.PreProcessMessage(del))
        Assert.Equal("hello", txt.Text)
        ' Text set from code leaves the focus where it is.
        other.Text = "changed"
        Application.DoEvents()
        Assert.True(txt.Focused)
    End Sub

    <Fact>
    Public Sub UndoGoesBackOnTextAndComboBoxes()
        Dim txt As New TextBox With {.Text = "abc"}
        Dim cbo As New ComboBox With {.Text = "first"}
        Show(txt, cbo)
        Dim undo As ToolStripItem = txt.ContextMenuStrip.Items(0)
        FocusOn(txt, 0, 3)
        ' Everything "abc" is selected, so Delete empties the box, and Undo then brings "abc"
        ' back.
        txt.ContextMenuStrip.Items(5).PerformClick()
        Assert.Equal("", txt.Text)
        undo.PerformClick()
        Assert.Equal("abc", txt.Text)

        cbo.Focus()
        Application.DoEvents()
        ' The combo has just taken focus with no edit yet, so Undo is disabled.
        Assert.False(undo.Enabled)
        cbo.Text = "second"
        ' Undo on the combo swaps between the last two texts: the first click goes back to
        ' "first", the second returns to "second".
        undo.PerformClick()
        Assert.Equal("first", cbo.Text)
        undo.PerformClick()
        Assert.Equal("second", cbo.Text)
    End Sub

    <Fact>
    Public Sub HostItemsRunTheActionsAndFollowTheMenu()
        Dim menus(5) As ToolStripMenuItem, buttons(5) As ToolStripButton
        For i As Integer = 0 To 5
            menus(i) = New ToolStripMenuItem("m" & i)
            buttons(i) = New ToolStripButton("b" & i)
        Next
        With Manager
            ' The host items use the same index order as the context menu's actions: Undo, Cut,
            ' Copy, Paste, Delete, Select all.
            .UndoMenu = menus(0) : .CutMenu = menus(1) : .CopyMenu = menus(2)
            .PasteMenu = menus(3) : .DeleteMenu = menus(4) : .SelectAllMenu = menus(5)
            .UndoToolStripButton = buttons(0) : .CutToolStripButton = buttons(1) : .CopyToolStripButton = buttons(2)
            .PasteToolStripButton = buttons(3) : .DeleteToolStripButton = buttons(4) : .SelectAllToolStripButton = buttons(5)
        End With
        Dim txt As New TextBox With {.Text = "hello world"}
        Dim fixedText As New TextBox With {.Text = "fixed", .[ReadOnly] = True}
        Show(txt, fixedText)

        FocusOn(txt, 0, 5)
        buttons(2).PerformClick()
        Assert.Equal("hello", Clipboard.GetText())
        menus(1).PerformClick()
        Assert.Equal(" world", txt.Text)
        ' After a cut, Undo and Paste are enabled on the host items as well.
        Assert.True(menus(0).Enabled And buttons(0).Enabled And menus(3).Enabled)
        buttons(0).PerformClick()
        Assert.Equal("hello world", txt.Text)
        menus(5).PerformClick()
        ' Select all on "hello world" selects 11 characters.
        Assert.Equal(11, txt.SelectionLength)

        FocusOn(fixedText, 0, 5)
        ' On a read-only box, Undo, Cut, Paste and Delete are disabled in both menu and toolbar,
        ' while Copy stays enabled.
        For Each i As Integer In {0, 1, 3, 4}
            Assert.False(menus(i).Enabled Or buttons(i).Enabled)
        Next
        Assert.True(menus(2).Enabled And buttons(2).Enabled)
    End Sub
End Class
