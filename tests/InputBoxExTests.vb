''' <summary>
''' Tests InputBoxEx by starting a WinForms timer before calling Show, because Show blocks in a
''' modal dialog until it closes. The timer ticks on the dialog's message loop until it finds the
''' open InputBoxDialog. It then records the dialog's caption, question, default text, button
''' captions and icon state into the fields and hands the dialog to a callback that answers it. Each
''' test compares the returned string and the recorded fields: OK gives the typed or empty text,
''' Cancel gives Nothing, and the icon panel follows the icon type.
''' </summary>
Public Class InputBoxExTests
    Private Shown As String()
    Private IconShown As Boolean
    Private ShownImage As Image

    ''' <summary>Shows the dialog; a timer notes what it shows, then lets act answer it.</summary>
    Private Function Answer(show As Func(Of String), act As Action(Of InputBoxDialog)) As String
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim dlg As InputBoxDialog = Application.OpenForms.OfType(Of InputBoxDialog).FirstOrDefault()
                               ' Early ticks can fire before the dialog has opened, so the timer
                               ' keeps polling until it finds one.
                               If dlg Is Nothing Then Return
                               ' Stopped before answering, so no later tick acts on a dialog
                               ' opened by a following call.
                               t.Stop()
                               Shown = {dlg.Text, dlg.lblQuestion.Text, dlg.txtDefault.Text, dlg.btnOK.Text, dlg.btnCancel.Text}
                               IconShown = dlg.pnlIcon.Visible
                               ShownImage = dlg.picIcon.Image
                               act(dlg)
                           End Sub
        t.Start()
        Return show()
    End Function

    <Fact>
    Public Sub ShowReturnsTheAnswer()
        Dim box As New InputBoxEx
        Dim typed As String = Answer(Function() box.Show("Your name?", "Name", "guest"),
                                     Sub(d)
                                         d.txtDefault.Text = "Ali"
                                         d.btnOK.PerformClick()
                                     End Sub)
        Assert.Equal("Ali", typed)
        Assert.Equal({"Name", "Your name?", "guest", "&OK", "&Cancel"}, Shown)

        ' With no default text, OK returns "", not Nothing.
        Assert.Equal("", Answer(Function() box.Show("Your name?", "Name"), Sub(d) d.btnOK.PerformClick()))
        Dim captions As New InputBoxEx("&Yes", "&No")
        ' Constructor arguments become the button captions, and Cancel returns Nothing.
        Assert.Null(Answer(Function() captions.Show("Your name?"), Sub(d) d.btnCancel.PerformClick()))
        ' The test host has no entry assembly, so My.Application.Info.Title is the library's own.
        Assert.Equal({"BraraNix", "Your name?", "", "&Yes", "&No"}, Shown)
    End Sub

    <Fact>
    Public Sub ShowsTheChosenIcon()
        Dim box As New InputBoxEx With {.IconType = InputBoxEx.InputboxExIconType.None}
        Answer(Function() box.Show("?"), Sub(d) d.btnOK.PerformClick())
        Assert.False(IconShown)

        box.IconType = InputBoxEx.InputboxExIconType.ErrorIcon
        Answer(Function() box.Show("?"), Sub(d) d.btnOK.PerformClick())
        Assert.True(IconShown)
        Assert.NotNull(ShownImage)

        box.Icon = New Bitmap(32, 32)
        box.IconType = InputBoxEx.InputboxExIconType.Custom
        Answer(Function() box.Show("?"), Sub(d) d.btnOK.PerformClick())
        ' A custom icon is shown as the very Image instance set on the box.
        Assert.Same(box.Icon, ShownImage)

        ' An icon type passed to Show applies to that call only, so the IconType property stays
        ' Custom.
        Answer(Function() box.Show("?", "", "", InputBoxEx.InputboxExIconType.None), Sub(d) d.btnOK.PerformClick())
        Assert.False(IconShown)
        Assert.Equal(InputBoxEx.InputboxExIconType.Custom, box.IconType)
        box.OKButtonText = "&Yes"
        Answer(Function() box.Show("?", "", "", InputBoxEx.InputboxExIconType.Custom), Sub(d) d.btnOK.PerformClick())
        Assert.Same(box.Icon, ShownImage)
        ' An OK caption set after construction still reaches the dialog.
        Assert.Equal("&Yes", Shown(3))
    End Sub
End Class
