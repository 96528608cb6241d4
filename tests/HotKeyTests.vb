Imports BraraNix.HotkeyManager

Public Class HotKeyTests
    <Fact>
    Public Sub ModifierFlagsGiveTheirMask()
        Dim named As New HotKey("Save")
        ' A key made from a name alone starts with mask 0. Alt and Ctrl flags together then give
        ' 3.
        Assert.Equal(0, named.GetCurrentModeKeyValue())
        named.ModeKeyAlt = True
        named.ModeKeyCtrl = True
        Assert.Equal(3, named.GetCurrentModeKeyValue())

        ' Sets modifier, key and name at once. With Shift and Win flags added, the mask is 12.
        Dim full As New HotKey(HotkeyModeKey.Ctrl, Keys.S, "Save")
        full.ModeKeyShift = True
        full.ModeKeyWinkey = True
        Assert.Equal(12, full.GetCurrentModeKeyValue())
        Assert.Equal("Save", full.Name)
        Assert.Equal(Keys.S, full.VirtualKey)
    End Sub
End Class
