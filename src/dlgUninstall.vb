''' <summary>
''' Confirmation dialog whose OK and Cancel buttons set DialogResult and hide the form, so a caller
''' of ShowDialog can read the choice.
''' </summary>
Public Class dlgUninstall

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Hide()
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        ' Cancel only hides the form, whereas OK also calls Close.
        Me.Hide()

    End Sub


    Private Sub dlgUninstall_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
