''' <summary>
''' Collects the database name, database user and password, the server address with an optional
''' port, the login mode and the SQL Server version, then passes the server string and login to
''' Deinstallation. Eingabe_ok gates both the search and the uninstall, and both copy the three
''' database fields into the shared gSQLDBNAme, gSQLUser and gSQLPasswort first. The server list is
''' either filled by the search or typed in, and leaving or changing it re-runs Felder_oeffnen and
''' SQLVersion_vorschlagen, which unlock the login fields and the uninstall button. After
''' Deinstallation returns, the form closes and the Setup form is updated.
''' </summary>
Public Class UnInstall

    Private Sub Uninstall_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Ueberschrift.Text = "Bitte geben Sie an, welchen Namen, welchen Benutzer und welches Passwort Sie bei der Installation" & vbCrLf & _
             "für die Datenbank der Anwendung KPPAT verwendet haben."
        Serversuche.Text = "Bitte geben Sie den Servernamen ein oder lassen Sie nach Datenbanken mit den oben angegebenen " & vbCrLf & _
        "Eigenschaften suchen"
        gLogW.WriteLine("[" + Now.ToString() + "] " & "Starte Deinstallation...")
        Meldung.Visible = False
        Fortschritt.Visible = False
        ' The form is disabled while the version list is filled, then shown, and DoEvents lets it
        ' paint before input is accepted again.
        Me.Enabled = False
        ' These five entries are the only choices, and none is preselected, so the uninstall
        ' button's version check fails until the user picks one.
        ServerVersion.Items.Add("SQL Server 2008")
        ServerVersion.Items.Add("SQL Server 2008 R2")
        ServerVersion.Items.Add("SQL Server 2012")
        ServerVersion.Items.Add("SQL Server 2016")
        ServerVersion.Items.Add("SQL Server 2017")


        Show()
        Application.DoEvents()
        Me.Enabled = True
    End Sub


    Private Sub UnInstallDB_Click(sender As Object, e As EventArgs) Handles UnInstallDB.Click
        Dim server As String

  
        ' Eingabe_ok shows its own message and sets focus, so simply returning here is enough.
        If Eingabe_ok() = False Then
            Exit Sub
        End If
        ' Falls bereits Eingaben getätigt wurden, übernehme diese.
        gSQLDBNAme = DBName.Text
        gSQLUser = DBBenutzer.Text
        gSQLPasswort = DBPasswort.Text

        ' With integrated security checked, the login fields are not validated, but their text,
        ' possibly empty, is still passed to Deinstallation.
        If chkIntSec.Checked = False Then
            If txtUserID.Text = "" Then
                MsgBox("Bitte geben Sie den SQL-Benutzer an.")
                txtUserID.Focus()
                Exit Sub
            End If

            If txtPwd.Text = "" Then
                MsgBox("Bitte geben Sie das Passwort an.")
                txtPwd.Focus()
                Exit Sub
            End If
        End If

        ' SelectedItem is Nothing when nothing is chosen, and OrElse keeps ToString from running
        ' on Nothing.
        If ServerVersion.SelectedItem Is Nothing OrElse ServerVersion.SelectedItem.ToString = "" Then
            MsgBox("Bitte geben Sie die Version des SQL Servers an, auf dem sich die KPPAT-Datenbank befindet.")
            ServerVersion.Focus()
            Exit Sub
        End If

        ' This check runs before the progress widgets appear, so a failure leaves the form
        ' unchanged.
        If KorrekterNativeClientInstalliert(ServerVersion) = False Then
            ' Ende, ohne DB zu löschen
            MsgBox("Für die ausgewählte Serverversion wurde noch kein passender Native Client installiert. Bitte installieren Sie zunächst die korrekte Version.")
            gLogW.WriteLine("[" + Now.ToString() + "] " + "Kein passender Native Client installiert, keine Deinstallation möglich.")
            Exit Sub
        End If

        Fortschritt.Minimum = 0
        Fortschritt.Maximum = 100
        Fortschritt.Visible = True
        Meldung.Visible = True

        ' Example: server "SRV1" with port "1433" gives "SRV1, 1433", and an empty port gives just
        ' "SRV1".
        If Portnummer.Text = "" Then
            server = MeineServer.Text
        Else
            server = MeineServer.Text & ", " & Portnummer.Text
        End If

        Deinstallation(server, txtUserID.Text, txtPwd.Text)
        Me.Close()
        ' Setup is updated after this form closes, so uninstall cannot be started again and
        ' Abbrechen reads "Fertig!".
        Setup.Deinstallieren.Enabled = False
        Setup.Abbrechen.Text = "Fertig!"
    End Sub

    ''' <summary>
    ''' Only the enabled state changes, and any typed values remain.
    ''' </summary>
    Private Sub chkIntSec_CheckedChanged(sender As Object, e As EventArgs) Handles chkIntSec.CheckedChanged
        If chkIntSec.Checked = True Then
            txtPwd.Enabled = False
            txtUserID.Enabled = False
        Else
            txtPwd.Enabled = True
            txtUserID.Enabled = True
        End If
    End Sub

    Private Sub MeineServer_Leave(sender As Object, e As EventArgs) Handles MeineServer.Leave
        Felder_oeffnen()
        SQLVersion_vorschlagen(LocalServerVersions, MeineServer, ServerVersion)
    End Sub

    ''' <summary>
    ''' Keeps the login fields and uninstall button locked until a server name is present; once a
    ''' name is present, the login fields follow the integrated-security box.
    ''' </summary>
    Sub Felder_oeffnen()
        If MeineServer.Text <> "" Then
            txtUserID.Enabled = Not chkIntSec.Checked
            txtPwd.Enabled = Not chkIntSec.Checked
            chkIntSec.Enabled = True
            UnInstallDB.Enabled = True
        Else
            txtUserID.Enabled = False
            txtPwd.Enabled = False
            chkIntSec.Enabled = False
            UnInstallDB.Enabled = False
        End If
    End Sub


    Private Sub Abbruch_Click(sender As Object, e As EventArgs) Handles Abbruch.Click

        ' On Error Resume Next lets the form close even if writing to the log fails.
        On Error Resume Next
        gLogW.WriteLine("[" + Now.ToString() + "] " + "KPPAT-Deinstallation abgebrochen.")
        Me.Close()
    End Sub

    Private Sub MeineServer_SelectedIndexChanged(sender As Object, e As EventArgs) Handles MeineServer.SelectedIndexChanged
        Felder_oeffnen()
        SQLVersion_vorschlagen(LocalServerVersions, MeineServer, ServerVersion)
    End Sub
    Private Sub Suche_Click(sender As Object, e As EventArgs) Handles Suche.Click

        If Eingabe_ok() = False Then
            Exit Sub
        End If

        ' Falls bereits Eingaben getätigt wurden, übernehme diese.
        gSQLDBNAme = DBName.Text
        gSQLUser = DBBenutzer.Text
        gSQLPasswort = DBPasswort.Text

        ' Both lists are cleared together, because the single-result branch below takes item 0 of
        ' each list as a matching pair.
        MeineServer.Items.Clear()
        LocalServerVersions.Items.Clear()
        FindSQLserversmitWELBEREX()
        ' Only a single hit is selected automatically and unlocks the fields. With zero or several
        ' hits, the fields stay locked until the user picks or types a server, which calls
        ' Felder_oeffnen through the list events.
        If MeineServer.Items.Count = 1 Then
            MeineServer.SelectedItem = MeineServer.Items(0)
            LocalServerVersions.SelectedItem = LocalServerVersions.Items(0)
            txtUserID.Enabled = Not chkIntSec.Checked
            txtPwd.Enabled = Not chkIntSec.Checked
            chkIntSec.Enabled = True
            UnInstallDB.Enabled = True
            SQLVersion_vorschlagen(LocalServerVersions, MeineServer, ServerVersion)
        Else
            txtUserID.Enabled = False
            txtPwd.Enabled = False
            chkIntSec.Enabled = False
            UnInstallDB.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Checks the three fields in order and reports only the first empty one. The function returns
    ''' True only when all three contain text.
    ''' </summary>
    Private Function Eingabe_ok() As Boolean
        Eingabe_ok = False
        If DBName.Text = "" Then
            MsgBox("Bitte geben Sie den gewünschten Namen für die Datenbank des Auswahltools an.")
            DBName.Focus()
        ElseIf DBBenutzer.Text = "" Then
            MsgBox("Bitte geben Sie den gewünschten Namen für den SQL-Benutzer an.")
            DBBenutzer.Focus()
        ElseIf DBPasswort.Text = "" Then
            MsgBox("Bitte geben Sie das gewünschte Passwort für den SQL-Benutzer an.")
            DBPasswort.Focus()
        Else
            Eingabe_ok = True
        End If
    End Function


 
End Class
