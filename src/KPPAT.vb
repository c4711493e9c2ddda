' Runs the local front-end installation of KPPAT from a form where the user picks an install
' folder and an optional export folder. The install button works through fixed steps in order: it
' writes the install location to the registry over WMI, calls the runtime registry helper,
' prepares the folders, copies the database, icon and bitmaps, and optionally creates shortcuts.
' It then opens the copied database and writes the export path into its parameter table. Progress
' text and bar values go through MeldungAnzeigenKPPAT, and each step is logged through the shared
' gLogW writer.
Imports System.IO
Imports System.Windows.Forms
Imports SetupKPPAT_Local.WELBEREXFunktionen
Imports ADODB
Public Class KPPAT

    Private Sub Folderpath_Click(sender As System.Object, e As System.EventArgs) Handles Folderpath.Click
        If FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Installationspfad.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Runs the whole installation; the database step needs the files copied first, because it
    ''' opens KPPAT.accde in the destination folder.
    ''' </summary>
    Private Sub InstallKPPAT_Click(sender As System.Object, e As System.EventArgs) Handles InstallKPPAT.Click
        Dim strMachineName As String
        Dim sKeyName As String
        Dim sDestinationPath As String
        Dim sExportpfad As String
        Dim RegistryObject As Object
        Dim sSourcePath As String
        Dim sLogoPath As String
        Dim sDatenbankPfad As String
        Dim objAccess As New ADODB.Connection
        ' From here on, a failing statement is skipped and the next one runs; only the registry
        ' step checks Err and counts it in gFehler.
        On Error Resume Next
        ' Resets the error count so the final message reflects this run only.
        gFehler = 0
        Fortschritt.Minimum = 0
        Fortschritt.Maximum = 100
        Fortschritt.Visible = True
        gLogW.WriteLine(vbNewLine & "[" & DateTime.Now.ToString() & "] KPPAT-Frontendinstallation...")
        ' The source folder is the setup executable's folder with gInstallationsOrdner appended;
        ' logos come from its Logos subfolder.
        sSourcePath = New FileInfo(Application.ExecutablePath).DirectoryName & gInstallationsOrdner
        sLogoPath = sSourcePath & "Logos" & "\"
        strMachineName = "."
        sKeyName = "InstallLocation"
        sDestinationPath = Installationspfad.Text
        ' Ensures one backslash before the program folder, e.g. "C:\Program Files" becomes
        ' "C:\Program Files\" and then gets gProgrammordner appended.
        If Microsoft.VisualBasic.Right(sDestinationPath, 1) <> "\" Then sDestinationPath = sDestinationPath & "\"
        sDestinationPath = sDestinationPath & gProgrammordner
        sDatenbankPfad = sDestinationPath & "KPPAT.accde"

        sExportpfad = Exportpfad.Text
        ' An empty export path stays empty, so no trailing backslash is added and the export
        ' folder check is skipped later.
        If sExportpfad <> "" Then
            If Microsoft.VisualBasic.Right(sExportpfad, 1) <> "\" Then sExportpfad = sExportpfad & "\"
        End If

        Meldung.Visible = True

        '***************************************************************************************************
        ' 1. Key anlegen
        '***************************************************************************************************
        MeldungAnzeigenKPPAT("Lege KPPAT-Registry-Objekte an...", 10)
        gLogW.WriteLine("[" & DateTime.Now.ToString() & "] KPPAT-Registry-Objekte anlegen...")
        ' Hives OR Keys?
        RegistryObject = GetObject("winmgmts:{impersonationLevel=impersonate}!\\" & _
               strMachineName & _
               "\root\default:StdRegProv")
        MeldungAnzeigenKPPAT("Installationskey anlegen...", 20)
        ' Creates the key under HKEY_LOCAL_MACHINE, then stores the final destination path,
        ' program folder included, as its InstallLocation value.
        RegistryObject.CreateKey(HKEY_LOCAL_MACHINE, gKeyPathAT)
        ' Values
        RegistryObject.SetStringValue(HKEY_LOCAL_MACHINE, gKeyPathAT, _
             sKeyName, sDestinationPath)
        ' Because errors are resumed, Err here holds any error raised so far, including from the
        ' WMI lookup, the key creation or the value write.
        If Err.Number <> 0 Then
            gLogW.WriteLine("[" & DateTime.Now.ToString() & "] KPPAT-Registry-Objekte konnten nicht angelegt werden, Fehler: " & Err.Description)
            gFehler = gFehler + 1
            ' Clearing Err keeps this failure from being seen again by any later check.
            Err.Clear()
        Else
            gLogW.WriteLine("[" & DateTime.Now.ToString() & "] KPPAT-Registry-Objekte angelegt.")
        End If


        '***************************************************************************************************
        ' 2. Laufzeitkomponente installieren
        '***************************************************************************************************
        Runtime_Regkey(gLogW)
        '***************************************************************************************************
        ' 3. Installationsordner anlegen
        '***************************************************************************************************
        MeldungAnzeigenKPPAT("Ordner anlegen...", 30)
        PruefeOrdner(sDestinationPath, "Installationsordner")
        RechteVergebenOrdner(sDestinationPath)
        ' The export folder is checked only when a path was given; unlike the install folder, it
        ' gets no RechteVergebenOrdner call.
        If sExportpfad <> "" Then PruefeOrdner(sExportpfad, "Exportordner")
        '***************************************************************************************************
        ' 4. Dateien kopieren
        '***************************************************************************************************
        MeldungAnzeigenKPPAT("Dateien kopieren...", 40)
        DateiKopieren(sSourcePath, sDestinationPath, "KPPAT.accde")
        DateiKopieren(sSourcePath, sDestinationPath, "KPPAT.ico")
        DateiKopieren(sLogoPath, sDestinationPath, "Logo.bmp")
        DateiKopieren(sLogoPath, sDestinationPath, "Aktiv.bmp")
        '***************************************************************************************************
        ' 5. Shell-Objekte erstellen
        '***************************************************************************************************
        MeldungAnzeigenKPPAT("Shell-Objekte anlegen...", 50)
        If Verknuepfung.Checked = True Then
            MeldungAnzeigenKPPAT("Desktop-Verknüpfungen erstellen...", 60)
            VerknuepfungenAnlegen(sDestinationPath, "Desktop")
        End If
        If Startmenue.Checked = True Then
            MeldungAnzeigenKPPAT("Startmenu-Verknüpfungen erstellen...", 70)
            VerknuepfungenAnlegen(sDestinationPath, "Startmenu")
        End If
        '***************************************************************************************************
        ' 6. Exportpfad eintragen
        '***************************************************************************************************
        MeldungAnzeigenKPPAT("Exportpfad eintragen...", 80)
        ' Opens the freshly copied accde file through the ACE OLEDB provider, so this step depends
        ' on the copy above.
        objAccess.Open("provider=Microsoft.ACE.OLEDB.12.0;data source=" & sDatenbankPfad)
        ' Single quotes in the path are doubled so the path stays inside the SQL string literal;
        ' an empty export path is written as an empty value.
        objAccess.Execute("Update _tabSystemparameter SET ParameterWert = '" & Replace(sExportpfad, "'", "''") & "' WHERE Parametername='ExportPfad';")
        ' The import path parameter receives the same folder as the export path.
        objAccess.Execute("Update _tabSystemparameter SET ParameterWert = '" & Replace(sExportpfad, "'", "''") & "' WHERE Parametername='ImportPfad';")
        objAccess.Close()
        objAccess = Nothing

        '***************************************************************************************************
        ' Fertig
        '***************************************************************************************************
        MeldungAnzeigenKPPAT("Fertig!", 100)
        ' Only a nonzero error count switches to the failure message, which points the user to the
        ' log shown when setup closes.
        If gFehler > 0 Then
            MsgBox("Die Installation der Anwendung KPPAT 7.91 ist fehlerhaft, bitte überprüfen Sie das Installationsprotokoll, das beim Schließen des Setups angezeigt wird.")
        Else
            MsgBox("Die Anwendung KPPAT 7.91 wurde installiert.")
        End If

        gLogW.WriteLine("[" & DateTime.Now.ToString() & "] KPPAT-Frontendinstallation beendet...")

        Me.Close()
        RegistryObject = Nothing
    End Sub

    Private Sub Exportauswahl_Click(sender As System.Object, e As System.EventArgs) Handles Exportauswahl.Click
        If FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Exportpfad.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub Abbruch_Click(sender As System.Object, e As System.EventArgs) Handles Abbruch.Click
        gLogW.WriteLine("[" & DateTime.Now.ToString() & "] KPPAT-Frontendinstallation abgebrochen." & vbNewLine)
        Me.Close()
    End Sub

    Private Sub KPPAT_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Fortschritt.Visible = False
        Meldung.Visible = False

        ' Defaults the install folder to the ProgramFiles environment folder; the program folder
        ' name is appended later during installation.
        Installationspfad.Text = System.Environment.GetEnvironmentVariable("ProgramFiles")
        Me.Text = "Installationsassistent KPPAT 7.91 (Lokale Installation)"

    End Sub


    '*************************************************************************************************************
    'Meldungsvariablen für Progressbar
    '*************************************************************************************************************

    ' zzt. im WELBEREXFunktionen definiert
End Class
