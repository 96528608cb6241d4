''' <summary>
''' Gives TextBox, RichTextBox, MaskedTextBox and editable ComboBox controls a shared edit context
''' menu (cmsEdit). It also keeps optional external menu items and toolbar buttons in step with that
''' menu. SetAllTextboxes or AddControl attaches cmsEdit and focus, mouse and text handlers to each
''' control. Those handlers record the focused control in ActiveTextbox and recompute which mnu*
''' items are enabled, then copy those states to the external items. Every click, from cmsEdit or an
''' external item, acts on ActiveTextbox through late binding. ComboBoxes get their own one-step
''' undo history in UndoList.
''' </summary>
Public Class ContextMenuManager
    Private m_UndoMenu As ToolStripMenuItem
    Private m_CutMenu As ToolStripMenuItem
    Private m_CopyMenu As ToolStripMenuItem
    Private m_PasteMenu As ToolStripMenuItem
    Private m_DeleteMenu As ToolStripMenuItem
    Private m_SelectAllMenu As ToolStripMenuItem

    Private m_UndoButton As ToolStripButton
    Private m_CutButton As ToolStripButton
    Private m_CopyButton As ToolStripButton
    Private m_PasteButton As ToolStripButton
    Private m_DeleteButton As ToolStripButton
    Private m_SelectAllButton As ToolStripButton

    ''' <summary>
    ''' The control that currently has focus, set in Control_GotFocus and cleared in
    ''' Control_LostFocus; declared Object so edit members are resolved at run time for every
    ''' supported control type.
    ''' </summary>
    Private ActiveTextbox As Object

    ''' <summary>
    ''' One undo record per registered ComboBox: its text before the last change (UndoText), its
    ''' text now (CurrentText) and the selection to restore on undo.
    ''' </summary>
    Public Structure TUndoItems
        Dim CanUndo As Boolean
        Dim C As ComboBox
        Dim CurrentText As String
        Dim UndoText As String
        Dim SelStart As Integer
        Dim SelLenght As Integer
    End Structure

    Private UndoList() As TUndoItems
    ''' <summary>
    ''' Index of the last used UndoList slot; -1 means no ComboBox registered yet, so the first
    ''' AddControl grows the array to one element.
    ''' </summary>
    Private UndoListCount As Integer = -1

    ''' <summary>
    ''' Registers every descendant control of the form, but not the form itself.
    ''' </summary>
    Public Sub SetAllTextboxes(ByVal frm As Windows.Forms.Form)
        BrowseAllControls(frm)
    End Sub

    ''' <summary>
    ''' Controls of other types, such as panels reached by BrowseAllControls, fail the type test and
    ''' are left untouched.
    ''' </summary>
    Public Sub AddControl(ByVal c As Control)
        If TypeOf c Is System.Windows.Forms.TextBox Or _
        TypeOf c Is RichTextBox Or _
        TypeOf c Is MaskedTextBox Or _
        TypeOf c Is ComboBox Then
            If TypeOf c Is ComboBox Then
                ' DropDownList combos cannot be typed into, so they are skipped entirely: no undo
                ' record, no context menu and no handlers.
                If CType(c, System.Windows.Forms.ComboBox).DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList Then Exit Sub
                ' Grows the array by one and keeps earlier records; the new record starts with
                ' CanUndo False and the combo's present text.
                UndoListCount = UndoListCount + 1
                ReDim Preserve UndoList(UndoListCount)
                UndoList(UndoListCount).C = c
                UndoList(UndoListCount).CanUndo = False
                UndoList(UndoListCount).UndoText = Nothing
                UndoList(UndoListCount).CurrentText = c.Text
                UndoList(UndoListCount).SelStart = 0
                UndoList(UndoListCount).SelLenght = 0
            End If

            c.ContextMenuStrip = cmsEdit

            ' These handlers keep ActiveTextbox and the enabled states current; the MouseDown and
            ' MouseUp handlers refresh them before cmsEdit appears.
            AddHandler c.TextChanged, AddressOf Control_TextChanged
            AddHandler c.GotFocus, AddressOf Control_GotFocus
            AddHandler c.LostFocus, AddressOf Control_LostFocus
            AddHandler c.MouseDown, AddressOf Control_MouseDown
            AddHandler c.MouseUp, AddressOf Control_MouseUp

        End If
    End Sub

    ''' <summary>
    ''' Assigning Text raises TextChanged, which swaps UndoText and CurrentText, so a second undo
    ''' brings back the undone text. Example: "ab" typed to "abc" gives UndoText "ab"; undo shows
    ''' "ab" and UndoText becomes "abc".
    ''' </summary>
    Public Sub UndoCombobox(ByVal c As Object)
        For i As Integer = 0 To UndoList.GetUpperBound(0)
            If UndoList(i).C Is c Then
                UndoList(i).C.Text = UndoList(i).UndoText
                ' SelStart and SelLenght are set to 0 in AddControl and left unchanged by the code
                ' shown, so the caret goes to the start.
                UndoList(i).C.SelectionStart = UndoList(i).SelStart
                UndoList(i).C.SelectionLength = UndoList(i).SelLenght
                UndoList(i).CanUndo = True
            End If
        Next
    End Sub

    Public Property UndoMenu() As ToolStripMenuItem
        Get
            Return Me.m_UndoMenu
        End Get
        Set(ByVal value As ToolStripMenuItem)
            ' Each menu and button setter routes the item's Click to the same handler as the
            ' matching cmsEdit item, so all of them act on ActiveTextbox.
            Me.m_UndoMenu = value
            AddHandler m_UndoMenu.Click, AddressOf mnuUndo_Click
        End Set
    End Property
    Public Property CutMenu() As ToolStripMenuItem
        Get
            Return Me.m_CutMenu
        End Get
        Set(ByVal value As ToolStripMenuItem)
            Me.m_CutMenu = value
            AddHandler m_CutMenu.Click, AddressOf mnuCut_Click
        End Set
    End Property
    Public Property CopyMenu() As ToolStripMenuItem
        Get
            Return Me.m_CopyMenu
        End Get
        Set(ByVal value As ToolStripMenuItem)
            Me.m_CopyMenu = value
            AddHandler m_CopyMenu.Click, AddressOf mnuCopy_Click
        End Set
    End Property
    Public Property PasteMenu() As ToolStripMenuItem
        Get
            Return Me.m_PasteMenu
        End Get
        Set(ByVal value As ToolStripMenuItem)
            Me.m_PasteMenu = value
            AddHandler m_PasteMenu.Click, AddressOf mnuPaste_Click
        End Set
    End Property
    Public Property DeleteMenu() As ToolStripMenuItem
        Get
            Return Me.m_DeleteMenu
        End Get
        Set(ByVal value As ToolStripMenuItem)
            Me.m_DeleteMenu = value
            AddHandler m_DeleteMenu.Click, AddressOf mnuDelete_Click
        End Set
    End Property
    Public Property SelectAllMenu() As ToolStripMenuItem
        Get
            Return Me.m_SelectAllMenu
        End Get
        Set(ByVal value As ToolStripMenuItem)
            Me.m_SelectAllMenu = value
            AddHandler m_SelectAllMenu.Click, AddressOf mnuSelectAll_Click
        End Set
    End Property

    Public Property UndoToolStripButton() As ToolStripButton
        Get
            Return Me.m_UndoButton
        End Get
        Set(ByVal value As ToolStripButton)
            Me.m_UndoButton = value
            AddHandler m_UndoButton.Click, AddressOf mnuUndo_Click
        End Set
    End Property
    Public Property CutToolStripButton() As ToolStripButton
        Get
            Return Me.m_CutButton
        End Get
        Set(ByVal value As ToolStripButton)
            Me.m_CutButton = value
            AddHandler m_CutButton.Click, AddressOf mnuCut_Click
        End Set
    End Property
    Public Property CopyToolStripButton() As ToolStripButton
        Get
            Return Me.m_CopyButton
        End Get
        Set(ByVal value As ToolStripButton)
            Me.m_CopyButton = value
            AddHandler m_CopyButton.Click, AddressOf mnuCopy_Click
        End Set
    End Property
    Public Property PasteToolStripButton() As ToolStripButton
        Get
            Return Me.m_PasteButton
        End Get
        Set(ByVal value As ToolStripButton)
            Me.m_PasteButton = value
            AddHandler m_PasteButton.Click, AddressOf mnuPaste_Click
        End Set
    End Property
    Public Property DeleteToolStripButton() As ToolStripButton
        Get
            Return Me.m_DeleteButton
        End Get
        Set(ByVal value As ToolStripButton)
            Me.m_DeleteButton = value
            AddHandler m_DeleteButton.Click, AddressOf mnuDelete_Click
        End Set
    End Property
    Public Property SelectAllToolStripButton() As ToolStripButton
        Get
            Return Me.m_SelectAllButton
        End Get
        Set(ByVal value As ToolStripButton)
            Me.m_SelectAllButton = value
            AddHandler m_SelectAllButton.Click, AddressOf mnuSelectAll_Click
        End Set
    End Property

    ''' <summary>
    ''' Recurses into children before registering the current child, so controls nested in
    ''' containers at any depth are reached.
    ''' </summary>
    Protected Sub BrowseAllControls(ByVal c As Control)
        Dim c1 As Control
        For Each c1 In c.Controls
            BrowseAllControls(c1)
            AddControl(c1)
        Next
    End Sub

    ''' <summary>
    ''' Sets the cmsEdit item states from the control's selection, its read-only flag, its own undo
    ''' buffer and the clipboard.
    ''' </summary>
    Private Sub SelectTextBox(ByVal sender As Object)
        mnuCopy.Enabled = sender.SelectionLength <> 0
        ' Enabled only when there is text and it is not all selected: for "hello", a selection
        ' length of 5 disables it and 2 enables it.
        mnuSelectAll.Enabled = sender.Text.Length <> 0 And sender.SelectionLength <> sender.Text.Length
        ' A read-only box still allows Copy and Select All, but every action that would change the
        ' text is disabled.
        If sender.ReadOnly Then
            mnuUndo.Enabled = False
            mnuCut.Enabled = False
            mnuPaste.Enabled = False
            mnuDelete.Enabled = False
        Else
            mnuUndo.Enabled = sender.CanUndo
            mnuCut.Enabled = sender.SelectionLength <> 0
            ' VB compares a string with Nothing as if it were an empty string, so Paste is enabled
            ' only when the clipboard holds non-empty text.
            mnuPaste.Enabled = My.Computer.Clipboard.GetText <> Nothing
            mnuDelete.Enabled = sender.SelectionLength <> 0
        End If
    End Sub

    Private Sub SelectCombobox(ByVal sender As Object)

        mnuCopy.Enabled = sender.SelectionLength <> 0
        mnuSelectAll.Enabled = sender.Text.Length <> 0 And sender.SelectionLength <> sender.Text.Length

        ' Combo undo comes from UndoList, not from the control, and is False for a combo that has
        ' no record.
        mnuUndo.Enabled = CanComboboxUndo(sender)
        mnuCut.Enabled = sender.SelectionLength <> 0
        mnuPaste.Enabled = My.Computer.Clipboard.GetText <> Nothing
        mnuDelete.Enabled = sender.SelectionLength <> 0
    End Sub

    Private Sub SetMenusEnable()
        ' Any external item that was never assigned is Nothing; Resume Next skips that line and
        ' still updates the rest.
        On Error Resume Next

        m_UndoMenu.Enabled = mnuUndo.Enabled
        m_CutMenu.Enabled = mnuCut.Enabled
        m_CopyMenu.Enabled = mnuCopy.Enabled
        m_PasteMenu.Enabled = mnuPaste.Enabled
        m_DeleteMenu.Enabled = mnuDelete.Enabled
        m_SelectAllMenu.Enabled = mnuSelectAll.Enabled

        m_UndoButton.Enabled = mnuUndo.Enabled
        m_CutButton.Enabled = mnuCut.Enabled
        m_CopyButton.Enabled = mnuCopy.Enabled
        m_PasteButton.Enabled = mnuPaste.Enabled
        m_DeleteButton.Enabled = mnuDelete.Enabled
        m_SelectAllButton.Enabled = mnuSelectAll.Enabled
    End Sub

    ''' <summary>
    ''' Linear search by reference; returns False when the combo is not in UndoList.
    ''' </summary>
    Private Function CanComboboxUndo(ByVal c As ComboBox) As Boolean
        For i As Integer = 0 To UndoList.GetUpperBound(0)
            If UndoList(i).C Is c Then
                Return UndoList(i).CanUndo
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Central refresh: computes the cmsEdit states, mirrors them, then focuses the control and
    ''' matches the menu's RightToLeft to it.
    ''' </summary>
    Private Sub SelectControl(ByVal sender As Object)
        If TypeOf sender Is ComboBox Then
            SelectCombobox(sender)
        Else
            SelectTextBox(sender)
        End If

        SetMenusEnable()
        ' When a right-click lands on an unfocused control, this focus call raises GotFocus, which
        ' makes that control ActiveTextbox before the menu is used.
        sender.focus()
        cmsEdit.RightToLeft = sender.RightToLeft
    End Sub

    Private Sub Control_GotFocus(ByVal sender As Object, ByVal e As EventArgs)
        ActiveTextbox = sender
        cmsEdit.RightToLeft = sender.RightToLeft
        SelectControl(sender)
    End Sub
    Private Sub Control_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
        ActiveTextbox = Nothing
    End Sub

    Private Sub Control_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        SelectControl(sender)
    End Sub

    Private Sub Control_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Only the right button refreshes on press, so the menu states are current before cmsEdit
        ' opens; the left button refreshes on release in Control_MouseUp.
        If e.Button = System.Windows.Forms.MouseButtons.Right Then SelectControl(sender)
    End Sub

    ''' <summary>
    ''' Every text change, including one made by UndoCombobox, moves the combo's previous text into
    ''' UndoText and allows undo.
    ''' </summary>
    Private Sub Control_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        If TypeOf sender Is ComboBox Then
            For i As Integer = 0 To UndoList.GetUpperBound(0)
                If UndoList(i).C Is sender Then
                    UndoList(i).CanUndo = True
                    UndoList(i).UndoText = UndoList(i).CurrentText
                    UndoList(i).CurrentText = sender.text
                End If
            Next
        End If
        ' Background text changes in other controls leave the menus as they are; only the focused
        ' control refreshes them.
        If sender Is ActiveTextbox Then SelectControl(sender)
    End Sub

    ''' <summary>
    ''' Every action below is wrapped in Try with an empty Catch. An exception, such as a Nothing
    ''' ActiveTextbox after focus was lost, leaves the control unchanged.
    ''' </summary>
    Private Sub mnuUndo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuUndo.Click
        Try
            If TypeOf ActiveTextbox Is ComboBox Then
                UndoCombobox(ActiveTextbox)
            Else
                ActiveTextbox.Undo()
            End If
        Catch
        End Try
    End Sub
    Private Sub mnuCut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCut.Click
        Try
            ' Clipboard.SetText throws on an empty string, so with no selection the Catch is
            ' reached before the text is cleared.
            My.Computer.Clipboard.SetText(ActiveTextbox.SelectedText)
            ActiveTextbox.SelectedText = Nothing
        Catch
        End Try
    End Sub
    Private Sub mnuCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCopy.Click
        Try
            My.Computer.Clipboard.SetText(ActiveTextbox.SelectedText)
        Catch
        End Try
    End Sub
    Private Sub mnuPaste_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPaste.Click
        Try
            ' Replaces the selection, or inserts at the caret when nothing is selected.
            ActiveTextbox.SelectedText = My.Computer.Clipboard.GetText
        Catch
        End Try
    End Sub
    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDelete.Click
        Try
            ' Setting SelectedText to Nothing removes the selected characters without touching the
            ' clipboard.
            ActiveTextbox.SelectedText = Nothing
        Catch
        End Try
    End Sub
    Private Sub mnuSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSelectAll.Click
        Try
            ' SelectAll is called late-bound; ComboBox, TextBox, RichTextBox and MaskedTextBox
            ' each provide one.
            ActiveTextbox.SelectAll()
        Catch
        End Try
    End Sub
    Private Sub FarsiContextMenu_Popup(ByVal sender As Object, ByVal e As EventArgs)
        MsgBox("A")
    End Sub

End Class
