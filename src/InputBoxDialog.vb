''' <summary>
''' Modal form that InputBoxEx.Show fills, shows, and reads txtDefault from after OK.
''' </summary>
Friend Class InputBoxDialog

    Private Sub InputBoxDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Focus on load lets the user type at once.
        txtDefault.Focus()
    End Sub
End Class
