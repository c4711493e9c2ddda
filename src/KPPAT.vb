''' <summary>
''' Start window of the wizard; Setup returns here through the shared default instance.
''' </summary>
Public Class KPPAT

    Private Sub btn_quit_Click(sender As Object, e As EventArgs) Handles btn_quit.Click
        Me.Close()
    End Sub
End Class
