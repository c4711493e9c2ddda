''' <summary>
''' Options page of the setup wizard, between Assistent and SQLAnbindung: picking a radio button
''' writes that option's description into tb_install, and Back or Next shows the neighbouring form's
''' default instance and hides this one.
''' </summary>
Public Class Optionen

    Private Sub rb_normal_CheckedChanged(sender As Object, e As EventArgs) Handles rb_normal.CheckedChanged
        ' Switching buttons raises CheckedChanged on both of them, so this check lets only the
        ' newly checked button write the text.
        If rb_normal.Checked = True Then
            tb_install.Text = "Vollständige Installation." & vbNewLine &
            "Installiert die MyPATIENT Datenbank in der nachfolgenden SQL Instanz." & vbNewLine &
            "Führt die Installation als lokale Anwendung auf dem PC durch." & vbNewLine &
            "Verortung: C:\Benutzer\USERProfile\AppData\Local\KPPAT" & vbNewLine & vbNewLine &
            "Klicken Sie im Anschluss auf 'Weiter' um die MyPATIENT Datenbank, sowie die lokale Anwendung zu installieren."

        End If
    End Sub

    Private Sub rb_level1_CheckedChanged(sender As Object, e As EventArgs) Handles rb_level1.CheckedChanged
        If rb_level1.Checked = True Then
            tb_install.Text = "Setup de laboro." & vbNewLine &
            "Bauen Sie vorerst......" & vbNewLine & vbNewLine &
            "Klicken Sie im Anschluss auf 'Weiter'"

        End If
    End Sub

    Private Sub btn_exit_Click(sender As Object, e As EventArgs) Handles btn_exit.Click
        Me.Close()
    End Sub

    Private Sub btn_back_Click(sender As Object, e As EventArgs) Handles btn_back.Click
        Assistent.Show()
        ' Hiding rather than closing keeps this form's choices when it is shown again.
        Me.Hide()
    End Sub

    Private Sub btn_next_Click(sender As Object, e As EventArgs) Handles btn_next.Click
        SQLAnbindung.Show()
        Me.Hide()
    End Sub
End Class
