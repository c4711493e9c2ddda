''' <summary>
''' A Windows Forms dialog that collects a SQL Server connection, the new database's name, its user
''' and password, the file folders and an optional license key, then validates them and hands the
''' server, password, user and port to DB_Anhaengen_SQL. On load it copies the server list from
''' Setup.LocalServers and preselects a server only when exactly one exists; otherwise the inputs
''' stay locked until a server is picked. Picking or leaving the server box runs Felder_oeffnen and
''' then SQLVersion_vorschlagen, so the paths and the suggested version follow the current server.
''' Install and cancel each write a timestamped line to the shared gLogW writer.
''' </summary>
Public Class SQLAnbindung

    Private Sub SQLAnbindung_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim objItem As Object

        Fortschritt.Visible = False
        Meldung.Visible = False
        Me.Show()
        Me.Enabled = False


        ' These fixed entries are the only version choices, and the chosen one is what
        ' KorrekterNativeClientInstalliert checks in InstallDB_Click.
        ServerVersion.Items.Add("SQL Server 2008")
        ServerVersion.Items.Add("SQL Server 2008 R2")
        ServerVersion.Items.Add("SQL Server 2012")
        ServerVersion.Items.Add("SQL Server 2016")
        ServerVersion.Items.Add("SQL Server 2017")


        ' Processes pending window messages so the already shown, disabled form paints before the
        ' server list is copied.
        Application.DoEvents()

        ' Erst mal eine Liste aller SQL-Server anlegen zur Auswahl.

        For Each objItem In Setup.LocalServers.Items
            MeineServer.Items.Add(objItem)
        Next

        ' With exactly one server it is selected for the user. With none or several, the
        ' credential box, integrated security and the install button stay disabled until a server
        ' is chosen and Felder_oeffnen runs.
        If MeineServer.Items.Count = 1 Then

            MeineServer.SelectedItem = MeineServer.Items.Item(0)
            SQLVersion_vorschlagen(Setup.LocalServerVersions, MeineServer, ServerVersion)

        Else

            ' Wenn jetzt kein oder mehrere SQL-Server rauskommen dann machen wir kein Weiter.
            txtUserID.Enabled = False
            txtPwd.Enabled = False
            chkIntSec.Enabled = False
            InstallDB.Enabled = False

        End If

        ' Als nächstes schalten wir die Checkbox so, dass gleich eine Musterdatenbank ohne Sicherung installiert wird.
        MusterDB.Checked = True

        Me.Enabled = True

    End Sub

    ''' <summary>
    ''' The checks run in a fixed order, and the first failure shows a message, usually focuses the
    ''' field at fault and leaves the sub, so only one problem is reported per click. Only after
    ''' every check passes are the progress bar and the attach started.
    ''' </summary>
    Private Sub InstallDB_Click(sender As Object, e As EventArgs) Handles InstallDB.Click
        Dim result As Integer

        ' **********************************************************************************
        ' * Bei Anwahl des Installationsbuttons erst mal kucken, ob alle benötigten        *
        ' * Parameter gesetzt sind, erst dann kann die Datenbank installiert werden.       *
        ' **********************************************************************************


        If chkIntSec.Checked = False Then
            ' SQL login and password are demanded only without integrated security, matching how
            ' chkIntSec_CheckedChanged enables those fields.
            If txtUserID.Text = "" Then
                MsgBox("Bitte geben Sie den SQL-Benutzer an.")
                txtUserID.Focus()
                Exit Sub
            ElseIf txtPwd.Text = "" Then
                MsgBox("Bitte geben Sie das Passwort an.")
                txtPwd.Focus()
                Exit Sub
            End If
        End If

        If DBName.Text = "" Then
            MsgBox("Bitte geben Sie den gewünschten Namen für die Datenbank des Auswahltools an.")
            DBName.Focus()
            Exit Sub
        End If

        If DBBenutzer.Text = "" Then
            MsgBox("Bitte geben Sie den gewünschten Namen für den SQL-Benutzer an.")
            DBBenutzer.Focus()
            Exit Sub
        End If

        If DBPasswort.Text = "" Then
            MsgBox("Bitte geben Sie das gewünschte Passwort für den SQL-Benutzer an.")
            DBPasswort.Focus()
            Exit Sub
        End If

        If DBPasswortWiederholung.Text = "" Then
            MsgBox("Bitte wiederholen Sie das gewünschte Passwort für den SQL-Benutzer.")
            DBPasswortWiederholung.Focus()
            Exit Sub
        End If

        ' On a mismatch focus goes to the first password field, and both fields keep their text.
        If DBPasswort.Text <> DBPasswortWiederholung.Text Then
            MsgBox("Die eingegebenen Passwörter stimmen nicht überein, bitte korrigieren Sie Ihre Eingabe.")
            DBPasswort.Focus()
            Exit Sub
        End If

        ' Because this is an ElseIf chain, the backup file is required only when MusterDB is
        ' unchecked, and it is checked only after both folders are filled.
        If Datenpfad.Text = "" Then
            MsgBox("Bitte geben Sie den Pfad, an dem die Datendatei liegen soll.")
            Datenpfad.Focus()
            Exit Sub
        ElseIf LogFilePfad.Text = "" Then
            MsgBox("Bitte geben Sie den Pfad, an dem die Logfile liegen soll.")
            LogFilePfad.Focus()
            Exit Sub
        ElseIf MusterDB.Checked = False Then
            If Sicherungpfad.Text = "" Then
                MsgBox("Bitte wählen Sie die Sicherungsdatei aus, die Sie verwenden wollen.")
                ' Focus goes to the browse button, since the backup path is filled through the
                ' file dialog in BackupPath_Click.
                BackupPath.Focus()
                Exit Sub
            End If
        End If

        ' OrElse stops before ToString, so an empty selection does not raise an exception.
        If ServerVersion.SelectedItem Is Nothing OrElse ServerVersion.SelectedItem.ToString = "" Then
            MsgBox("Bitte geben Sie die Version des SQL Servers an, auf dem sich die KPPAT-Datenbank befindet.")
            ServerVersion.Focus()
            Exit Sub
        End If

        If KorrekterNativeClientInstalliert(ServerVersion) = False Then
            MsgBox("Für die ausgewählte Serverversion wurde noch kein passender Native Client installiert. Bitte installieren Sie zunächst die korrekte Version.")
            Exit Sub
        End If

        ' Jetzt noch die Geschichte mit dem Lizenzschlüssel
        vKey.Text = T1.Text & T2.Text & T3.Text & T4.Text

        ' An empty key skips both checks. A non-empty key must be 15 characters, which equals
        ' 3+6+5+1, the lengths at which T1 to T4 move focus on, and must then pass GueltigerKey;
        ' e.g. 3, 6, 5 and 2 characters give 16 and are rejected.
        If Len(vKey.Text) > 0 Then
            If Len(vKey.Text) <> 15 Then
                result = MsgBox("Sie haben keinen gültigen Lizenzschlüssel eingegeben," & vbCrLf & "bitte überprüfen Sie Ihre Eingabe oder " & vbCrLf & "lassen Sie den Lizenzschlüssel leer. " & vbCrLf & "In diesem Fall wird eine Testversion installiert," & vbCrLf & "deren Gültigkeit auf 60 Tage begrenzt ist.", MsgBoxStyle.OkOnly, "WELBEREX Auswahltool")
                Exit Sub
            ElseIf GueltigerKey(vKey.Text) = False Then
                result = MsgBox("Sie haben keinen gültigen Lizenzschlüssel eingegeben," & vbCrLf & "bitte überprüfen Sie Ihre Eingabe oder " & vbCrLf & "lassen Sie den Lizenzschlüssel leer. " & vbCrLf & "In diesem Fall wird eine Testversion installiert," & vbCrLf & "deren Gültigkeit auf 60 Tage begrenzt ist.", MsgBoxStyle.OkOnly, "WELBEREX Auswahltool")
                Exit Sub
            End If
        End If

        ' Jetzt können wir anfangen. Zuerst den Fortschrittsbalken sichtbar machen.
        Fortschritt.Minimum = 0
        ' The 0 to 100 range is set and the bar shown before the attach call, so it is visible
        ' while that call runs.
        Fortschritt.Maximum = 100
        Fortschritt.Visible = True

        ' ********************************************
        ' * Datenbank anhängen                       *
        ' * Sub dafür in "WELBEREXFunktionen"             *
        ' ********************************************
        DB_Anhaengen_SQL(MeineServer.Text, txtPwd.Text, txtUserID.Text, Portnummer.Text)
        ' The arguments go in the order server, password, user, port, so password comes before
        ' user. The end-of-install line is logged once that call returns.
        gLogW.WriteLine("[" & Date.Now.ToString & "] " & "KPPAT-Backendinstallation beendet.")

    End Sub

    ''' <summary>
    ''' Logging in with integrated security needs no SQL credentials, so both boxes are locked while
    ''' it is checked.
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

    Private Sub DataPath_Click(sender As Object, e As EventArgs) Handles DataPath.Click
        ' ***************************************************************************************************************
        ' * Wir holen uns ein Pfad für die Datendatei vom Anwender.                                                     *
        ' ***************************************************************************************************************

        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            ' Cancelling the dialog leaves the previous folder unchanged. The log folder button
            ' uses the same dialog.
            Datenpfad.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub LogPath_Click(sender As Object, e As EventArgs) Handles LogPath.Click
        ' ***************************************************************************************************************
        ' * Wir holen uns ein Pfad für die Logdatei vom Anwender.                                                       *
        ' ***************************************************************************************************************

        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            LogFilePfad.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub BackupPath_Click(sender As Object, e As EventArgs) Handles BackupPath.Click
        ' ***************************************************************************************************************
        ' * Wir holen uns den Pfad und den Namen der Sicherungsdatei von Anwender.                                      *
        ' ***************************************************************************************************************

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            ' Stores the full path including the file name, not only the folder.
            Sicherungpfad.Text = OpenFileDialog1.FileName()
        End If
    End Sub

    ''' <summary>
    ''' Checking clears any chosen backup file, and unchecking does not bring it back, so the user
    ''' must browse again.
    ''' </summary>
    Private Sub MusterDB_CheckedChanged(sender As Object, e As EventArgs) Handles MusterDB.CheckedChanged

        ' Wenn der User eine frische DB installieren will.
        If MusterDB.Checked = True Then
            Sicherungpfad.Enabled = False
            BackupPath.Enabled = False
            Sicherungpfad.Text = ""
        Else
            Sicherungpfad.Enabled = True
            BackupPath.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Leave also covers a server name typed by hand, which need not change the selected index.
    ''' Both handlers run Felder_oeffnen before the suggestion, so leaving the box resets the folder
    ''' fields again.
    ''' </summary>
    Private Sub MeineServer_Leave(sender As Object, e As EventArgs) Handles MeineServer.Leave

        Felder_oeffnen()

        SQLVersion_vorschlagen(Setup.LocalServerVersions, MeineServer, ServerVersion)

    End Sub

    ''' <summary>
    ''' Enables or disables the input fields by whether a server name is present (user and password
    ''' only without integrated security), and fills both folder fields with the instance's default
    ''' paths. Any folder the user picked earlier is overwritten each time this runs.
    ''' </summary>
    Sub Felder_oeffnen()

        Dim MyInstance As String

        ' Wenn der Servername ausgewählt wurde, sind alle anderen Felder erstmal freigeben.
        ' Ansonsten sperren wir sie erstmal alle
        If MeineServer.Text.ToString <> "" Then
            InstallDB.Enabled = True
            ' The credential boxes open only when integrated security is off, the same rule
            ' chkIntSec_CheckedChanged keeps.
            txtUserID.Enabled = Not chkIntSec.Checked
            txtPwd.Enabled = Not chkIntSec.Checked
            chkIntSec.Enabled = True

            ' Ist der Servername abgefragt wurden befüllen wir die Pfade
            ' mit den Standardpfaden der Instanz.
            MyInstance = FindInstance(MeineServer.Text)
            ' The server text is first turned into an instance by FindInstance, then that
            ' instance's default data and log folders are looked up with the keys DefaultData and
            ' DefaultLog.
            Datenpfad.Text = GetDataRoot(MyInstance, "DefaultData")
            LogFilePfad.Text = GetDataRoot(MyInstance, "DefaultLog")
        Else
            InstallDB.Enabled = False
            txtUserID.Enabled = False
            txtPwd.Enabled = False
            chkIntSec.Enabled = False

            ' Clearing the paths keeps folders found for an earlier server from staying in place
            ' when the server box is emptied.
            Datenpfad.Text = ""
            LogFilePfad.Text = ""
        End If

    End Sub

    Private Sub T1_TextChanged(sender As Object, e As EventArgs) Handles T1.TextChanged
        ' Focus jumps only when the length equals exactly 3, moving to the next tab stop without
        ' wrapping; pasted text longer than 3 does not trigger the jump. T2, T3 and T4 do the same
        ' at 6, 5 and 1.
        If Len(T1.Text) = 3 Then
            Me.SelectNextControl(T1, True, True, False, False)
        End If

    End Sub

    Private Sub T2_TextChanged(sender As Object, e As EventArgs) Handles T2.TextChanged
        If Len(T2.Text) = 6 Then
            Me.SelectNextControl(T2, True, True, False, False)
        End If

    End Sub

    Private Sub T3_TextChanged(sender As Object, e As EventArgs) Handles T3.TextChanged
        If Len(T3.Text) = 5 Then
            Me.SelectNextControl(T3, True, True, False, False)
        End If

    End Sub

    Private Sub T4_TextChanged(sender As Object, e As EventArgs) Handles T4.TextChanged
        If Len(T4.Text) = 1 Then
            Me.SelectNextControl(T4, True, True, False, False)
        End If

    End Sub

    Private Sub Abbruch_Click(sender As Object, e As EventArgs) Handles Abbruch.Click
        ' With On Error Resume Next the form still closes even if writing the cancel line to gLogW
        ' fails.
        On Error Resume Next

        ' Erstmal informieren, dass die Installation abgebrochen wird.
        gLogW.WriteLine("[" & Date.Now.ToString & "] " & "KPPAT-Backendinstallation abgebrochen." & vbCrLf)

        ' Setup abbrechen
        Me.Close()

    End Sub

    ''' <summary>
    ''' Runs the same pair as MeineServer_Leave, so choosing a server from the list fills the
    ''' folders and suggests a version straight away.
    ''' </summary>
    Private Sub MeineServer_SelectedIndexChanged(sender As Object, e As EventArgs) Handles MeineServer.SelectedIndexChanged

        Felder_oeffnen()

        SQLVersion_vorschlagen(Setup.LocalServerVersions, MeineServer, ServerVersion)

    End Sub
End Class
