''' <summary>
''' First wizard page: Next shows the Optionen form and hides this one, and Quit closes this form.
''' </summary>
Public Class Assistent

    Private Sub btn_quit_Click(sender As Object, e As EventArgs) Handles btn_quit.Click
        Me.Close()
    End Sub

    Private Sub btn_next_Click(sender As Object, e As EventArgs) Handles btn_next.Click
        Optionen.Show()
        Me.Hide()
    End Sub
End Class
