''' <summary>
''' Serves as the setup's start form and launches the installation tasks. Loading it sets the window
''' texts, prepares the log file, stores the setup executable's folder, runs the system check and
''' shows the Assistent form. The buttons open the front-end, back-end and uninstall forms or
''' install the SQL Server Native Client from MSI packages under the setup folder. Cancelling closes
''' the shared log writer and stream before offering to open the log file in Notepad.
''' </summary>
Public Class Setup
    Dim strSetupPfad As String

    Private Sub KPPAT_Installation_Click(sender As Object, e As EventArgs) Handles KPPAT_Installation.Click
        KPPAT.Show()
    End Sub

    Private Sub AccessRuntime_Click(sender As Object, e As EventArgs) Handles AccessRuntime.Click
        MsgBox("Die Access-Runtime-Umgebung steht kostenlos im Microsoft-Download-Bereich zur Verfügung.")
    End Sub

    Private Sub Setup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        KPPAT_Installation.Text = "&WELBEREX Auswahltool Version 7.91"
        Willkommen.Text = "Willkommen bei der Installation des WELBEREX Auswahltools Version 7.91 (Lokale Installation)"
        Me.Text = "Setup KPPAT 7.91 (Lokale Installation) - Setupversion 7.91 vom 12.12.2019"
        LogDatei_Bereitstellen()
        ' The trailing backslash lets the Native Client MSI subpaths be appended directly.
        strSetupPfad = New IO.FileInfo(Application.ExecutablePath).DirectoryName & "\"
        System_pruefen()
        Assistent.Show()
    End Sub

    Private Sub Abbrechen_Click(sender As Object, e As EventArgs) Handles Abbrechen.Click
        On Error Resume Next
        ' The writer is closed before its stream so buffered log lines reach the file before
        ' Notepad opens it.
        gLogW.Close()
        gLogFS.Close()
        If MsgBox("Installationsprotokoll ansehen?", vbYesNo, "KPPAT Installation") = vbYes Then Shell("notepad.exe " & gLogdatei, AppWinStyle.MaximizedFocus)
        Me.Close()
    End Sub

    Private Sub KPPDB_Click(sender As Object, e As EventArgs) Handles KPPDB.Click

        gLogW.WriteLine(vbNewLine & "[" & Date.Now.ToString & "] KPPAT-Backendinstallation...")
        SQLAnbindung.Show()

    End Sub

    Private Sub Deinstallieren_Click(sender As Object, e As EventArgs) Handles Deinstallieren.Click
        UnInstall.Show()
    End Sub

    Private Sub NativeClient11_Click(sender As Object, e As EventArgs) Handles NativeClient11.Click
        gLogW.WriteLine("[" & Date.Now.ToString & "] Installation SQL Server Native Client für SQL Server 2012 oder höher...")
        Dim strBit As String

        ' A return of "Wow6432Node\" from GetOS selects the 64-bit package and label; any other
        ' value selects 32-bit.
        If GetOS() = "Wow6432Node\" Then
            strBit = "64 Bit"
            ' The final True makes Shell wait for msiexec to exit, so the installed check below
            ' sees the finished result.
            Shell("Msiexec.exe /i " & Chr(34) & strSetupPfad & "SQLNativeClient11\NC64\sqlncli.msi" & Chr(34), AppWinStyle.NormalFocus, True)
        Else
            strBit = "32 Bit"
            Shell("Msiexec.exe /i " & Chr(34) & strSetupPfad & "SQLNativeClient11\NC32\sqlncli.msi" & Chr(34), AppWinStyle.NormalFocus, True)
        End If
        ' The button stays enabled only if the client still counts as not installed, so the user
        ' can retry.
        If NativeClient11NichtInstalliert() = True Then
            NativeClient11.Enabled = True
            gLogW.WriteLine("[" & Date.Now.ToString & "] Installation SQL Server Native Client für SQL Server 2012 oder höher " & strBit & " fehlgeschlagen")
        Else
            NativeClient11.Enabled = False
            gLogW.WriteLine("[" & Date.Now.ToString & "] Installation SQL Server Native Client für SQL Server 2012 oder höher " & strBit & " abgeschlossen.")
        End If
    End Sub
End Class
