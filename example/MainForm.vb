''' <summary>
''' The host's part: an edit menu and a toolbar handed to ContextMenuManager, an input box and
''' today's Persian date.
''' </summary>
Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Holds the host's menu items and toolbar buttons, assigned below, and gives the boxes on this
    ''' form their shared context menu.
    ''' </summary>
    Private ReadOnly Manager As New ContextMenuManager
    ''' <summary>
    ''' Kept as a field because Ask_Click reads its text as the default answer and writes the answer
    ''' back.
    ''' </summary>
    Private ReadOnly txtName As New TextBox With {.Width = 300, .Text = "Type, select, then right-click"}

    Sub New()
        Text = "BraraNix example"
        ClientSize = New Size(480, 240)
        Dim layout As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown}
        Dim combo As New ComboBox With {.Width = 300, .Text = "Tehran"}
        combo.Items.AddRange(New Object() {"Tehran", "Shiraz", "Tabriz"})
        Dim ask As New Button With {.Text = "Ask…", .AutoSize = True}
        AddHandler ask.Click, AddressOf Ask_Click
        ' The label shows today's date, because the ShamsiDate constructor with no arguments takes
        ' today.
        layout.Controls.AddRange(New Control() {txtName, New TextBox With {.Width = 300, .Text = "Read-only", .ReadOnly = True}, combo, ask,
                                                New Label With {.AutoSize = True, .Text = New ShamsiDate().LongDate}})

        ' The index order (Undo, Cut, Copy, Paste, Delete, Select all) is the order the With block
        ' below relies on when it hands items(i) and buttons(i) to the manager.
        Dim names() As String = {"Undo", "Cut", "Copy", "Paste", "Delete", "Select all"}
        Dim items(5) As ToolStripMenuItem, buttons(5) As ToolStripButton
        For i As Integer = 0 To 5
            items(i) = New ToolStripMenuItem(names(i))
            buttons(i) = New ToolStripButton(names(i))
        Next
        Dim editMenu As New ToolStripMenuItem("Edit")
        editMenu.DropDownItems.AddRange(items)
        Dim menu As New MenuStrip
        menu.Items.Add(editMenu)
        Dim tools As New ToolStrip
        tools.Items.AddRange(buttons)
        ' Docking runs in reverse z-order, so menu, added last, is placed at the top first, then
        ' tools below it, and layout fills what is left.
        Controls.AddRange(New Control() {layout, tools, menu})
        MainMenuStrip = menu

        With Manager
            .UndoMenu = items(0) : .CutMenu = items(1) : .CopyMenu = items(2)
            .PasteMenu = items(3) : .DeleteMenu = items(4) : .SelectAllMenu = items(5)
            .UndoToolStripButton = buttons(0) : .CutToolStripButton = buttons(1) : .CopyToolStripButton = buttons(2)
            .PasteToolStripButton = buttons(3) : .DeleteToolStripButton = buttons(4) : .SelectAllToolStripButton = buttons(5)
        End With
        ' Per the tests, every editable box, nested ones included, gets the shared menu. The
        ' read-only box keeps only Copy enabled.
        Manager.SetAllTextboxes(Me)
    End Sub

    Private Sub Ask_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Cancel returns Nothing, so the name is kept. OK with an emptied box returns "", which
        ' clears it.
        Dim answer As String = New InputBoxEx().Show("What is your name?", "BraraNix example", txtName.Text, InputBoxEx.InputboxExIconType.Information)
        If answer IsNot Nothing Then txtName.Text = answer
    End Sub

    Shared Sub Main()
        Application.Run(New MainForm)
    End Sub
End Class
