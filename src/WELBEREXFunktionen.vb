Option Explicit On
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.Security
Imports System.IO
Imports System.Security.Principal
Imports System.Security.AccessControl
Imports ADODB

Module WELBEREXFunktionen
    ''' <summary>
    ''' Newline-separated list of the SQL Server instances on this computer, built by
    ''' Server_Vorhanden. Every entry, the first included, is preceded by a line break. An empty
    ''' string means none were found, and System_pruefen tests for exactly that.
    ''' </summary>
    Public gAlleServer As String
    ''' <summary>
    ''' Folder of the running executable plus gInstallationsOrdner. DB_Anhaengen_SQL sets it and
    ''' uses it to find the bundled backup file when the sample database option is checked.
    ''' </summary>
    Public gUpdatepfad As String
    ''' <summary>
    ''' Running error counter. A failing step adds one and the work carries on instead of stopping.
    ''' Deinstallation resets it to zero at the start and reads it at the end to choose between the
    ''' success and the partial-failure message.
    ''' </summary>
    Public gFehler As Integer
    ''' <summary>
    ''' OLE DB provider name chosen by KorrekterNativeClientInstalliert. DB_Anhaengen_SQL,
    ''' DB_Loeschen_SQL and Verbindung_anlegen put it into their connection strings, so it has to be
    ''' set before any of them runs, or the string reads "Provider=;".
    ''' </summary>
    Public gProvider As String
    ''' <summary>
    ''' ODBC driver name paired with gProvider. Verbindung_anlegen writes it into the ODBC
    ''' connection string it stores in the frontend.
    ''' </summary>
    Public gProviderODBC As String
    Public gLogdatei As String
    ''' <summary>
    ''' Full path of MSACCESS.EXE found by GetMSAccessInformation. VerknuepfungenAnlegen uses it as
    ''' the shortcut target. It stays empty when no matching Access installation exists.
    ''' </summary>
    Public gAccessPfad As String
    ''' <summary>
    ''' File stream and writer opened by LogDatei_Bereitstellen. Nearly every routine here writes to
    ''' gLogW without checking it, so the log has to be opened before any of them is called.
    ''' </summary>
    Public gLogFS As FileStream
    Public gLogW As StreamWriter

    ''' <summary>
    ''' Login name, database name and password copied from the SQLAnbindung form in
    ''' DB_Anhaengen_SQL. The deletion, frontend-link and server-probe routines read them later, so
    ''' they must hold values by then.
    ''' </summary>
    Public gSQLUser As String
    Public gSQLDBNAme As String
    Public gSQLPasswort As String

    Public Const gProgrammkuerzel As String = "KPPAT"
    Public Const gVersion As String = "7.91"
    Public Const gVersionFuerUpdate As String = "791"
    Public Const gInstallationsOrdner As String = "\KPPAT791\"
    Public Const gBAKDateiname As String = "SQLDB\KPPATLeer791.bak"
    Public Const gSetupversion As String = " - Setupversion 7.91 vom 12.12.2019"
    Public Const gInstArt As String = "(Lokale Installation)"
    ''' <summary>
    ''' HKLM key holding the install location and the paths of the created shortcuts. KPPAT_Regkey
    ''' tests whether it exists, and Deinstallation reads it and then removes it.
    ''' </summary>
    Public Const gKeyPathAT As String = "SOFTWARE\LORDAVEX\KPPATSQL"
    Public Const gProgrammordner As String = "KPPATSQL\"
    Public Const gLinkName As String = "WELBEREX Auswahltool SQL"
    ''' <summary>
    ''' Numeric handle for the local machine hive, in the form the WMI StdRegProv SetStringValue
    ''' call in VerknuepfungenAnlegen expects.
    ''' </summary>
    Public Const HKEY_LOCAL_MACHINE As Integer = &H80000002

    Public Function GetMSAccessInformation() As String

        'Sucht nach installiertem Access und gibt den Installationspfad zurück

        Dim i As Integer
        Dim RegPath As String
        ' Only indices 0 to 2 are filled and searched, newest version first, so the first Office
        ' version that has an Access InstallRoot key wins.
        Dim AccessVersions(5) As String
        '16.0 = Office/Access 2019 oder Office 365
        AccessVersions(0) = "16.0"
        '15.0 = Office/Access 2013 oder Office 365
        AccessVersions(1) = "15.0"
        '14.0 = Office/Access 2010 oder Office 365
        AccessVersions(2) = "14.0"

        gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Suche installierte Access Version")
        ' The empty return value marks "nothing found yet". It is checked after the loop to
        ' produce the error text that System_pruefen detects with Contains("Fehler").
        GetMSAccessInformation = ""

        For i = 0 To 2
            RegPath = "SOFTWARE\Microsoft\Office\" & AccessVersions(i) & "\Access\InstallRoot"
            Using registryKey As RegistryKey = Registry.LocalMachine.OpenSubKey(RegPath)
                If registryKey IsNot Nothing Then
                    ' The InstallRoot "Path" value is a folder, and the executable name is
                    ' appended to it directly. If the value lacks a trailing backslash, the result
                    ' is a joined string rather than a valid path.
                    gAccessPfad = registryKey.GetValue("Path") & "MSACCESS.EXE"
                    GetMSAccessInformation = "MS Access Version " & AccessVersions(i) & " gefunden"
                    Exit For
                End If
            End Using
        Next
        If GetMSAccessInformation = "" Then
            ' A failed search also counts toward gFehler, so later totals include a missing Access
            ' installation.
            GetMSAccessInformation = "Fehler: Keine passende MS Access Version gefunden"
            gFehler = gFehler + 1
        End If
        gLogW.WriteLine("[" & DateTime.Now.ToString() & "] " & GetMSAccessInformation & " Installationspfad: " & gAccessPfad)
    End Function
    Public Function NativeClient10NichtInstalliert() As Boolean
        'Prüft, ob Native Client für SQL Server 2008 installiert ist

        Dim RegPath As String
        ' The Native Client 10.0 CurrentVersion key is read only for existence. True means the key
        ' is absent, so the function reads as "not installed".
        RegPath = "SOFTWARE\Microsoft\Microsoft SQL Server Native Client 10.0\Currentversion"

        Using registryKey As RegistryKey = Registry.LocalMachine.OpenSubKey(RegPath)
            If Not (registryKey Is Nothing) Then
                NativeClient10NichtInstalliert = False
            Else
                NativeClient10NichtInstalliert = True
            End If
        End Using
        ' The logging happens after the Using block, so the registry key is already released when
        ' the result is reported.
        If NativeClient10NichtInstalliert Then
            gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Native Client für SQL Server 2008 ist nicht installiert")
        Else
            gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Native Client für SQL Server 2008 ist installiert")
        End If
    End Function
    Public Function NativeClient11NichtInstalliert() As Boolean
        'Prüft, ob Native Client für SQL Server 2012 oder höher installiert ist

        Dim RegPath As String
        ' Same existence check as NativeClient10NichtInstalliert, but for Native Client 11.0.
        ' System_pruefen uses its result directly to enable the button that installs the client.
        RegPath = "SOFTWARE\Microsoft\Microsoft SQL Server Native Client 11.0\Currentversion"

        Using registryKey As RegistryKey = Registry.LocalMachine.OpenSubKey(RegPath)
            If Not (registryKey Is Nothing) Then
                NativeClient11NichtInstalliert = False
            Else
                NativeClient11NichtInstalliert = True
            End If
        End Using
        If NativeClient11NichtInstalliert = True Then
            gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Native Client für SQL Server 2012 ist nicht installiert")
        Else
            gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Native Client für SQL Server 2012 ist installiert")
        End If
    End Function
    Public Sub SQLVersion_vorschlagen(ByVal pLocalServerVersions As ComboBox, ByVal pMeineServer As ComboBox, ByVal pServerVersion As ComboBox)
        'Schlägt anhand des Ausgangswerts für LocalServerVersions die ComboBox SQLVersion vor

        pLocalServerVersions.SelectedIndex = pMeineServer.SelectedIndex
        ' The version string is matched by substring in a fixed order to a SQL Server entry index.
        ' For example, "11.0.2100.60" contains "11.0" and selects index 2. A version that matches
        ' none of the listed strings leaves pServerVersion unchanged.
        If Not pLocalServerVersions.SelectedItem Is Nothing Then
            If pLocalServerVersions.SelectedItem.ToString.Contains("10.0") Then
                pServerVersion.SelectedIndex = 0
            ElseIf pLocalServerVersions.SelectedItem.ToString.Contains("10.5") Then
                pServerVersion.SelectedIndex = 1
            ElseIf pLocalServerVersions.SelectedItem.ToString.Contains("11.0") Then
                pServerVersion.SelectedIndex = 2
            ElseIf pLocalServerVersions.SelectedItem.ToString.Contains("13.0") Then
                pServerVersion.SelectedIndex = 3
            ElseIf pLocalServerVersions.SelectedItem.ToString.Contains("14.0") Then
                pServerVersion.SelectedIndex = 4
            End If
        End If
    End Sub
    Public Function KorrekterNativeClientInstalliert(ByVal pServerVersion As ComboBox) As Boolean

        ' Starts as True, so a server name in neither list passes the check and leaves gProvider
        ' and gProviderODBC as they were. SelectedItem must not be Nothing, or the ToString call
        ' fails.
        KorrekterNativeClientInstalliert = True
        gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Prüfe Verwendung von Native Client Version...")
        ' The 2008 and 2008 R2 names need Native Client 10. If it is missing, the function returns
        ' False at once and the second check is skipped.
        If pServerVersion.SelectedItem.ToString = "SQL Server 2008" Or pServerVersion.SelectedItem.ToString = "SQL Server 2008 R2" Then
            If NativeClient10NichtInstalliert() Then
                gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Native Client für SQL Server 2008 soll verwendet werden und ist nicht installiert.")
                KorrekterNativeClientInstalliert = False
                Exit Function
            Else
                gProvider = "SQLNCLI10"
                gProviderODBC = "SQL Server Native Client 10.0"
                gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Native Client für SQL Server 2008 wird verwendet. Provider für OLEDB: " & gProvider & ", für ODBC: " & gProviderODBC)
            End If
        End If
        ' The 2012, 2016 and 2017 names need Native Client 11. Here a missing client only sets
        ' False; no provider is assigned.
        If pServerVersion.SelectedItem.ToString = "SQL Server 2012" Or pServerVersion.SelectedItem.ToString = "SQL Server 2016" Or pServerVersion.SelectedItem.ToString = "SQL Server 2017" Then
            If NativeClient11NichtInstalliert() Then
                gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Native Client für SQL Server 2012 oder höher soll verwendet werden und ist nicht installiert.")
                KorrekterNativeClientInstalliert = False
            Else
                gProvider = "SQLNCLI11"
                gProviderODBC = "SQL Server Native Client 11.0"
                gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Native Client für SQL Server 2012 oder höher wird verwendet. Provider für OLEDB: " & gProvider & ", für ODBC: " & gProviderODBC)
            End If
        End If

    End Function
    Public Function Provider_Bestimmen(ByVal pVersion As String) As String
        'Legt den zu verwendenden Provider anhand der SQL-Serverversion fest
        Provider_Bestimmen = ""

        ' Val reads the leading number of the version string and stops at the second dot.
        ' "13.0.4001.0" gives 13 and takes the SQLNCLI11 branch; "10.50.1600.1" gives 10.5 and
        ' takes SQLNCLI10. "Version unbekannt" gives 0, so it is named explicitly to be treated as
        ' a new server.
        If Val(pVersion) >= 11 Or pVersion = "Version unbekannt" Then
            'SQL Server 2012 oder höher
            If Not (NativeClient11NichtInstalliert()) Then
                ' The result stays an empty string when the needed client is missing or when the
                ' version is below 10. FindSQLserversmitWELBEREX skips servers that get this empty
                ' result.
                Provider_Bestimmen = "SQLNCLI11"
                gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Provider " & Provider_Bestimmen & " wird zur Verbindungsherstellung benutzt.")
            End If
        ElseIf Val(pVersion) >= 10 Then
            'SQL Server 2008
            If Not (NativeClient10NichtInstalliert()) Then
                Provider_Bestimmen = "SQLNCLI10"
                gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Provider " & Provider_Bestimmen & " wird zur Verbindungsherstellung benutzt.")
            End If
        End If
    End Function
    Public Sub LogDatei_Bereitstellen()
        Dim Zeitstempel As String
        ' Day, month, year and time parts are joined without zero padding. For example, 5 March
        ' 2020 at 9:07:03 gives "532020_973".
        Zeitstempel = System.DateTime.Today.Day & System.DateTime.Today.Month & System.DateTime.Today.Year & "_" & DateTime.Now.Hour.ToString & DateTime.Now.Minute.ToString & DateTime.Now.Second.ToString
        ' The log goes to the folder in the Tmp environment variable.
        gLogdatei = Environment.GetEnvironmentVariable("Tmp") & "\KPPATInstallLog_" & Zeitstempel & ".txt"

        ' OpenOrCreate together with write access and a writer that flushes on every line keeps
        ' the log on disk even if the installer stops partway through.
        gLogFS = New FileStream(gLogdatei, FileMode.OpenOrCreate, FileAccess.Write)
        gLogW = New StreamWriter(gLogFS)
        gLogW.AutoFlush = True
        gLogW.WriteLine("Installationsprotokoll " & gProgrammkuerzel & " " & gVersion & " " & gInstArt & " Installationsstart: " & System.DateTime.Now)
    End Sub

    Public Sub Runtime_Regkey(ByVal pLogW As StreamWriter)
        'Erzeugt Regkey zum Ausschalten der Sicherheitsabfrage für Access

        On Error Resume Next
        pLogW.WriteLine("[" & DateTime.Now.ToString() & "] Sicherheitsabfrage für Access ausschalten... ")

        Dim regkeyAT As RegistryKey
        ' The key is first opened read-only just to test whether it exists. It is then reopened
        ' writable, or created first, so that "level" can be set to 1.
        regkeyAT = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Office\11.0\Access\Security")
        If Not regkeyAT Is Nothing Then
            regkeyAT = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Office\11.0\Access\Security", True)
            regkeyAT.SetValue("level", 1)
            regkeyAT.Close()
        Else
            regkeyAT = Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Office\11.0\Access\Security")
            regkeyAT = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Office\11.0\Access\Security", True)
            regkeyAT.SetValue("level", 1)
            regkeyAT.Close()
        End If
        If Err.Number <> 0 Then
            pLogW.WriteLine("[" & DateTime.Now.ToString() & "] Sicherheitsabfrage für Access ausschalten fehlgeschlagen. Fehler: " & Err.Number & " " & Err.Description)
            Err.Clear()
        Else
            pLogW.WriteLine("[" & DateTime.Now.ToString() & "] Sicherheitsabfrage für Access ausgeschaltet.")
        End If
    End Sub
    Public Function KPPAT_Regkey() As Boolean
        'Prüft, ob Regpfad der Anwendungsversion vorhanden ist

        Dim regpathATLM As RegistryKey
        ' True only if the application's HKLM key exists. System_pruefen uses the result to enable
        ' the uninstall button.
        regpathATLM = Registry.LocalMachine.OpenSubKey(gKeyPathAT)
        If Not regpathATLM Is Nothing Then
            KPPAT_Regkey = True
        Else
            KPPAT_Regkey = False
        End If
    End Function

    Public Sub DB_Anhaengen_SQL(ByVal pServer As String, ByVal pPW As String, ByVal pUserID As String, Optional ByVal pPort As String = "")
        'Hängt die Datenbank an den ausgewählten SQL-Server an

        On Error Resume Next

        Dim connection As New ADODB.Connection
        Dim connectionstring, ServerMitPort, pBAKpfad As String
        Dim Datenpfad, dbLogFilePfad As String

        ' The form values are copied into the globals first, because Verbindung_anlegen,
        ' DB_Loeschen_SQL and WELBEREXVorhanden read the globals, not the form.
        gSQLUser = SQLAnbindung.DBBenutzer.Text
        gSQLDBNAme = SQLAnbindung.DBName.Text
        gSQLPasswort = SQLAnbindung.DBPasswort.Text
        gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Datenbank wird an SQL Server " & pServer & " angehängt...")


        Datenpfad = SQLAnbindung.Datenpfad.Text
        ' PruefeOrdner strips the last character, and the RESTORE statement appends the database
        ' name directly to this folder, so the trailing backslash is added before either is used.
        If Microsoft.VisualBasic.Right(Datenpfad, 1) <> "\" Then Datenpfad = Datenpfad & "\"
        PruefeOrdner(Datenpfad, "Datenpfad")
        dbLogFilePfad = SQLAnbindung.LogFilePfad.Text
        If Microsoft.VisualBasic.Right(dbLogFilePfad, 1) <> "\" Then dbLogFilePfad = dbLogFilePfad & "\"
        PruefeOrdner(dbLogFilePfad, "Logfilepfad")


        ' SQL Server takes the port after a comma in Data Source. For example, "PC01\SQLEXPRESS"
        ' with port "1433" becomes "PC01\SQLEXPRESS,1433".
        If pPort <> "" Then
            ServerMitPort = pServer & "," & pPort
        Else
            ServerMitPort = pServer
        End If

        gUpdatepfad = New IO.FileInfo(Application.ExecutablePath).DirectoryName & gInstallationsOrdner
        ' Either the bundled empty backup next to the executable or a backup path the user chose
        ' on the form is restored.
        If SQLAnbindung.MusterDB.Checked Then
            pBAKpfad = gUpdatepfad & gBAKDateiname
        Else
            pBAKpfad = SQLAnbindung.Sicherungpfad.Text
        End If

        SQLAnbindung.Meldung.Visible = True
        MeldungAnzeigenSQL("Verbindung zum Server herstellen...", 20)
        gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Verbindung zum Server herstellen...")

        ' Windows authentication drops the typed user and password from the connection string. The
        ' login that is created still uses the form's credentials.
        If SQLAnbindung.chkIntSec.Checked Then
            connectionstring = "Provider=" & gProvider & ";Integrated Security=SSPI;Data Source=" & ServerMitPort
        Else
            connectionstring = "Provider=" & gProvider & ";Password=" & pPW & ";User ID=" & pUserID & ";Data Source=" & ServerMitPort
        End If

        'Login erzeugen für KPPAT, wenn nicht schon vorhanden
        With connection
            ' In ADO, 3 means client-side cursor and read/write mode. Both timeouts are 600
            ' seconds, so a long restore is not cut off.
            .CursorLocation = 3
            .Mode = 3
            .ConnectionTimeout = 600
            .CommandTimeout = 600
            .Open(connectionstring)
            ' A failed connection resets the progress bar and ends the routine without changing
            ' anything on the server.
            If Err.Number <> 0 Then
                MsgBox("Der ausgewählte Server oder die Datenbank existiert nicht oder ist nicht erreichbar. Bitte überprüfen Sie Ihre Angaben und versuchen Sie es erneut.")
                SQLAnbindung.Fortschritt.Value = 0
                SQLAnbindung.Fortschritt.Visible = False
                gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Verbindung zum Server fehlgeschlagen. Fehler: " & Err.Number & " " & Err.Description)
                Err.Clear()
            Else
                gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Verbindung zum Server hergestellt.")

                MeldungAnzeigenSQL("Benutzer " & gSQLUser & " anlegen...", 40)
                gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Benutzer " & gSQLUser & " wird angelegt...")
                'Neuen SQL-Server-Benutzer anlegen für KPPAT:
                connection.Execute("CREATE LOGIN [" & Replace(gSQLUser, "]", "]]") & "] WITH PASSWORD=N'" & Replace(gSQLPasswort, "'", "''") & "', DEFAULT_LANGUAGE=[Deutsch], CHECK_EXPIRATION=OFF, CHECK_POLICY=OFF")
                If Err.Number <> 0 Then
                    gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Benutzer " & gSQLUser & " konnte nicht angelegt werden. Fehler: " & Err.Number & " " & Err.Description)
                    Err.Clear()
                Else
                    gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Benutzer " & gSQLUser & " wurde erfolgreich angelegt.")
                End If


                MeldungAnzeigenSQL("Benutzerrolle anlegen...", 50)
                gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Benutzerrolle wird angelegt...")
                'neue Rolle für KPPAT-Benutzer anlegen:
                connection.Execute("EXEC sys.sp_addsrvrolemember @loginame = N'" & Replace(gSQLUser, "'", "''") & "', @rolename = N'dbcreator'")
                If Err.Number <> 0 Then
                    gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Benutzerrolle konnte nicht angelegt werden. Fehler: " & Err.Number & " " & Err.Description)
                    Err.Clear()
                Else
                    gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Benutzerrolle wurde erfolgreich angelegt.")
                End If


                MeldungAnzeigenSQL("Datenbank " & gSQLDBNAme & " anlegen...", 60)
                gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Datenbank " & gSQLDBNAme & " wird angelegt...")
                ' The backup's logical files WELBEREX and WELBEREX_log are moved to the chosen
                ' data and log folders, each named after the database with .mdf or .ldf. For
                ' example, data folder "D:\Data\" and database "X" give "D:\Data\X.mdf".
                connection.Execute("RESTORE DATABASE [" & Replace(gSQLDBNAme, "]", "]]") & "] FROM DISK = '" & Replace(pBAKpfad, "'", "''") & "' WITH  Move 'WELBEREX' TO '" & Replace(Datenpfad & gSQLDBNAme, "'", "''") & ".mdf',  Move 'WELBEREX_log' TO '" & Replace(dbLogFilePfad & gSQLDBNAme, "'", "''") & ".ldf'")
                If Err.Number <> 0 Then
                    gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Datenbank " & gSQLDBNAme & " konnte nicht angelegt werden. Fehler: " & Err.Number & " " & Err.Description)
                    ' Any restore error is taken to mean that a database with this name already
                    ' exists. The user has to confirm twice before the restore is repeated WITH
                    ' REPLACE, which overwrites that database.
                    If MsgBox("Auf dem ausgewählten Server existiert bereits eine Datenbank mit dem Namen " & gSQLDBNAme & ". Wollen Sie diese Datenbank überschreiben?" & Err.Number & " " & Err.Number & " " & Err.Description, vbOKCancel) = vbOK Then
                        If MsgBox("Alle Daten in der bestehenden Datenbank werden gelöscht!Wollen Sie das wirklich?", vbOKCancel) = vbOK Then
                            Err.Clear()
                            connection.Execute("RESTORE DATABASE [" & Replace(gSQLDBNAme, "]", "]]") & "] FROM DISK = '" & Replace(pBAKpfad, "'", "''") & "' WITH REPLACE,  Move 'WELBEREX' TO '" & Replace(Datenpfad & gSQLDBNAme, "'", "''") & ".mdf',  Move 'WELBEREX_log' TO '" & Replace(dbLogFilePfad & gSQLDBNAme, "'", "''") & ".ldf'")
                            If Err.Number <> 0 Then
                                gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Datenbank " & gSQLDBNAme & " konnte nicht angelegt werden. Fehler: " & Err.Number & " " & Err.Description)
                                Err.Clear()
                            Else
                                gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Datenbank " & gSQLDBNAme & " wurde erfolgreich angelegt.")
                            End If
                        End If
                    End If
                Else
                    gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Datenbank " & gSQLDBNAme & " wurde erfolgreich angelegt.")
                End If
                ' The error state is cleared here so that a cancelled or failed restore does not
                ' make the default-database step look like it failed.
                Err.Clear()
                'KPPAT-Standarddatenbank festlegen:

                MeldungAnzeigenSQL("StandardDB festlegen...", 70)
                gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Standarddatenbank für KPPAT-Benutzer wird angelegt...")
                ' Sets the new database as the login's default database. Procedure arguments are
                ' string literals, so only single quotes are doubled here.
                connection.Execute("EXEC sys.sp_defaultdb '" & Replace(gSQLUser, "'", "''") & "', '" & Replace(gSQLDBNAme, "'", "''") & "'")
                If Err.Number <> 0 Then
                    gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Standarddatenbank für KPPAT-Benutzer konnte nicht angelegt werden. Fehler: " & Err.Number & " " & Err.Description)
                    Err.Clear()
                Else
                    gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Standarddatenbank für KPPAT-Benutzer wurde erfolgreich angelegt.")
                End If
                ' The first connection has no Initial Catalog. The second connection opens with
                ' the new database as catalog, so that sp_changedbowner and the license update act
                ' on that database.
                connection.Close()
                connection = Nothing

                Dim connection2 As New ADODB.Connection
                'Besitz an angehängte Datenbank übergeben:
                MeldungAnzeigenSQL("Besitz übernehmen...", 80)
                ' Appends the catalog to the same connection string, so the same authentication
                ' mode and server are reused.
                connectionstring = connectionstring & ";Initial Catalog=" & gSQLDBNAme
                With connection2
                    .CursorLocation = 3
                    .Mode = 3
                    .Open(connectionstring)

                End With

                ' Makes the created login the owner of the restored database. A failure is shown
                ' to the user but does not stop the routine.
                connection2.Execute("EXEC sp_changedbowner '" & Replace(gSQLUser, "'", "''") & "'")

                If Err.Number <> 0 Then
                    MsgBox(Err.Description)
                    Err.Clear()
                End If

                'Verknüpfung der Anwendung zur SQL-Datenbank:
                MeldungAnzeigenSQL("Verbindung anlegen...", 90)
                ' Writes the server connection into the Access frontend. This relies on gProvider,
                ' gProviderODBC and the gSQL globals set above.
                Verbindung_anlegen(ServerMitPort)

                'Keytext eintragen
                MeldungAnzeigenSQL("Lizenz eintragen...", 95)
                gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Lizenz wird eingetragen...")
                ' With no key entered, DBK is cleared and DBD gets the date 60 days ahead, encoded
                ' with fVS, as a trial. With a key, the fVS-encoded key is stored and DBD is
                ' cleared.
                If SQLAnbindung.vKey.Text = "" Then
                    connection2.Execute("Update _tabVersion set DBK = NULL, DBD = '" & Replace(fVS((DateTime.Now.AddDays(60).ToString)), "'", "''") & "'")
                    gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Keine gültige Lizenz eingetragen, Testversion wurde aktiviert, gültig bis " & DateTime.Now.AddDays(60))
                Else
                    connection2.Execute("Update _tabVersion set DBK = '" & Replace(fVS((SQLAnbindung.vKey.Text)), "'", "''") & "', DBD = NULL")
                    gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Lizenz wurde erfolgreich eingetragen.")
                End If
                ' Only the license step counts toward gFehler here. The login, role, restore and
                ' default-database failures above are only logged.
                If Err.Number <> 0 Then
                    MsgBox(Err.Description)
                    gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Lizenz konnte nicht eingetragen werden. Fehler: " & Err.Number & " " & Err.Description)
                    gFehler = gFehler + 1
                    Err.Clear()
                End If

                connection2.Close()
                connection2 = Nothing

                SQLAnbindung.Fortschritt.Value = 100
                ' The key text box is replaced by its fVS-encoded form before the form closes.
                SQLAnbindung.vKey.Text = fVS(SQLAnbindung.vKey.Text)
                SQLAnbindung.Meldung.Text = "Fertig!"
                SQLAnbindung.Close()

                ' After a finished run, the Setup form offers uninstall and its cancel button
                ' turns into a finish button.
                Setup.Deinstallieren.Enabled = True
                Setup.Abbrechen.Text = "&Fertig!"

            End If

        End With


    End Sub
    Public Function GueltigerKey(ByVal pKey As String) As Boolean
        'Prüft, ob es sich um einen gültigen Key handelt

        Dim KS1, KS2, KS3 As Integer
        Dim i As Integer
        ' Expects at least 15 digit characters. The digits are summed in three groups of five, and
        ' the key passes only if the middle group sums to 10 more than the first and the last
        ' group to 10 less. For example, a first sum of 20 needs 30 and 10.
        GueltigerKey = False
        For i = 1 To 5
            ' Mid returns an empty string past the end of the key and CInt cannot convert it or a
            ' non-digit, so a shorter or non-numeric key raises an error here instead of returning
            ' False.
            KS1 = KS1 + CInt(Mid(pKey, i, 1))
        Next
        For i = 6 To 10
            KS2 = KS2 + CInt(Mid(pKey, i, 1))
        Next
        For i = 11 To 15
            KS3 = KS3 + CInt(Mid(pKey, i, 1))
        Next
        If KS1 + 10 = KS2 And KS1 - 10 = KS3 Then GueltigerKey = True

    End Function
    Public Sub DB_Loeschen_SQL(ByVal pServer As String, ByVal pPW As String, ByVal pUserID As String)
        'Löscht die Datenbank auf dem SQL-Server

        On Error Resume Next

        Dim connection As New ADODB.Connection
        Dim connectionstring As String

        gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Datenbank entfernen...")
        gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Verbindung zum Server herstellen...")
        MeldungAnzeigenUninstall("Verbindung zum Server herstellen...", 20)
        If UnInstall.chkIntSec.Checked Then
            ' Connects to master because the database being dropped cannot be the current database
            ' of the connection. gSQLDBNAme and gSQLUser must already hold the names to remove.
            connectionstring = "Provider=" & gProvider & ";Integrated Security=SSPI;Data Source=" & pServer & ";Initial Catalog=master"
        Else
            connectionstring = "Provider=" & gProvider & ";Password=" & pPW & ";User ID=" & pUserID & ";Data Source=" & pServer & ";Initial Catalog=master"

        End If
        With connection
            .CursorLocation = 3
            .Mode = 3
            .ConnectionTimeout = 600
            .CommandTimeout = 600
            .Open(connectionstring)

            If Err.Number <> 0 Then
                MsgBox("Der ausgewählte Server existiert nicht oder ist nicht erreichbar. Bitte überprüfen Sie Ihre Angaben und versuchen Sie es erneut.")
                gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Verbindung zum Server fehlgeschlagen. Fehler: " & Err.Number & " " & Err.Description)
                gFehler = gFehler + 1
                Err.Clear()
                UnInstall.Fortschritt.Value = 0
                UnInstall.Fortschritt.Visible = False

            Else

                gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Verbindung zum Server hergestellt.")
                MeldungAnzeigenUninstall("Datenbank loeschen...", 50)
                gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Datenbankmodus auf Single User umstellen...")
                ' Forcing single-user mode with immediate rollback disconnects other sessions;
                ' otherwise DROP DATABASE would fail while the database is in use. If this step
                ' fails, nothing is dropped and the form stays open.
                connection.Execute("ALTER DATABASE [" & Replace(gSQLDBNAme, "]", "]]") & "] SET SINGLE_USER WITH ROLLBACK IMMEDIATE")

                If Err.Number <> 0 Then
                    gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Datenbankmodus auf Single User umstellen fehlgeschlagen. Fehler: " & Err.Number & " " & Err.Description)
                    gFehler = gFehler + 1
                    Err.Clear()
                    connection.Close()
                    UnInstall.Fortschritt.Value = 0
                    UnInstall.Fortschritt.Visible = False
                Else
                    gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Datenbankmodus auf Single User umgestellt.")
                    gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Datenbank löschen...")
                    ' Dropping the database and dropping the login are independent. A failed drop
                    ' is reported, and the login removal is still attempted.
                    connection.Execute("DROP DATABASE [" & Replace(gSQLDBNAme, "]", "]]") & "]")
                    If Err.Number <> 0 Then
                        MsgBox("Die Datenbank konnte nicht gelöscht werden. Grund: " & Err.Number & " " & Err.Description)
                        gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Datenbank löschen fehlgeschlagen. Fehler: " & Err.Number & " " & Err.Description)
                        gFehler = gFehler + 1
                        Err.Clear()
                    Else
                        gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Datenbank erfolgreich gelöscht.")
                    End If
                    MeldungAnzeigenUninstall("SQL-Benutzer entfernen...", 70)
                    gLogW.WriteLine("[" & DateTime.Now.ToString() & "] SQL-Benutzer für KPPAT entfernen...")
                    connection.Execute("EXEC sys.sp_dropLogin '" & Replace(gSQLUser, "'", "''") & "'")
                    If Err.Number <> 0 Then
                        MsgBox("Der Benutzer konnte nicht gelöscht werden. Grund: " & Err.Number & " " & Err.Description)
                        gLogW.WriteLine("[" & DateTime.Now.ToString() & "] SQL-Benutzer für KPPAT entfernen fehlgeschlagen. Fehler: " & Err.Number & " " & Err.Description)
                        Err.Clear()
                        gFehler = gFehler + 1
                    Else
                        gLogW.WriteLine("[" & DateTime.Now.ToString() & "] SQL-Benutzer für KPPAT erfolgreich entfernt.")
                    End If
                    ' The form closes and Setup shows it as uninstalled even if the drop or login
                    ' removal failed. Those failures are visible only through the messages and
                    ' gFehler.
                    connection.Close()
                    MeldungAnzeigenUninstall("Fertig!", 100)
                    UnInstall.Close()
                    Setup.Abbrechen.Text = "Deinstalliert!"
                End If
            End If
        End With

    End Sub

    Public Function RemoveWriteProtection(ByVal sFile As String) As Boolean
        'Entfernt Schreibschutz bei Dateien
        RemoveWriteProtection = True
        gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Eventuellen Schreibschutz von Datei " & sFile & " entfernen.")
        ' A missing file returns False and logs it. DateiKopieren calls this after a failed copy
        ' too, so that case is also logged here.
        If Not File.Exists(sFile) Then
            RemoveWriteProtection = False
            gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Datei " & sFile & " existiert nicht")
        Else
            Dim fiDateiInfo As New FileInfo(sFile)

            With fiDateiInfo
                Try
                    ' The Xor clears the ReadOnly bit only because the test above has just
                    ' confirmed it is set, so this never sets it by mistake.
                    If (.Attributes And FileAttributes.ReadOnly) <> 0 Then
                        gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Datei " & sFile & " ist schreibgeschützt...")
                        .Attributes = .Attributes Xor FileAttributes.ReadOnly
                        gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Schreibschutz von Datei " & sFile & " entfernt.")
                    Else
                        gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Datei " & sFile & " ist nicht schreibgeschützt.")
                    End If
                Catch
                    ' An access error while changing the attributes is caught, logged and reported
                    ' as False.
                    RemoveWriteProtection = False
                    gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Schreibschutz von Datei " & sFile & " konnte nicht entfernt werden. Fehler: " & Err.Number & " " & Err.Description)
                End Try
            End With
        End If
    End Function

    Public Sub DateiKopieren(ByVal pWoher As String, ByVal pWohin As String, ByVal pDatei As String)
        'Datei kopieren

        On Error Resume Next
        gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Kopiere Datei " & pWoher & pDatei & " nach " & pWohin & pDatei & "...")
        Dim Zieldatei As String

        ' Folder and file name are joined directly, so pWoher and pWohin must end with a
        ' backslash. For example, "C:\A\" plus "x.txt" gives "C:\A\x.txt".
        Zieldatei = pWohin & pDatei
        Dim QuellDatei As String
        QuellDatei = pWoher & pDatei
        ' An existing target is overwritten. A copy failure increments gFehler, but the
        ' write-protection removal below still runs.
        System.IO.File.Copy(QuellDatei, Zieldatei, True)
        If Err.Number <> 0 Then
            gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Fehler beim Kopieren von Datei " & pDatei & " Fehler: " & Err.Number & " " & Err.Description)
            gFehler = gFehler + 1
        Else
            gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Kopiere Datei " & pDatei & " abgeschlossen.")
        End If
        Err.Clear()
        ' The ReadOnly attribute is cleared on the target so that later updates or deletion can
        ' overwrite it.
        RemoveWriteProtection(Zieldatei)
    End Sub
    Public Sub PruefeOrdner(ByVal pPfad As String, ByVal pOrdnerArt As String)
        'Erzeugt Ordner, falls nicht vorhanden

        On Error Resume Next
        ' An empty path is skipped entirely. Otherwise the path is expected to end with a
        ' separator, which is cut off before the existence test; "D:\SQLData\" is checked as
        ' "D:\SQLData".
        If pPfad <> "" Then

            Dim newdir As String
            newdir = Microsoft.VisualBasic.Left(pPfad, Len(pPfad) - 1)

            If Not Directory.Exists(newdir) Then
                gLogW.WriteLine("[" & DateTime.Now.ToString() & "] KPPAT " & pOrdnerArt & " " & newdir & " ist nicht vorhanden, Ordner wird angelegt...")
                ' CreateDirectory also creates any missing parent folders. A failure increments
                ' gFehler and is logged, and the caller carries on.
                Directory.CreateDirectory(newdir)
                If Err.Number <> 0 Then
                    gLogW.WriteLine("[" & DateTime.Now.ToString() & "] KPPAT " & pOrdnerArt & " " & newdir & " konnte nicht angelegt werden. Fehler: " & Err.Number & " " & Err.Description)
                    gFehler = gFehler + 1
                    Err.Clear()
                Else
                    gLogW.WriteLine("[" & DateTime.Now.ToString() & "] KPPAT " & pOrdnerArt & " " & newdir & " wurde angelegt.")
                End If
            End If
        End If
    End Sub
    Public Sub RechteVergebenOrdner(ByVal pPfad As String)
        'Vollzugriff auf Ordner vergeben.
        On Error Resume Next

        Dim newdir As String

        ' The well-known World SID is the Everyone group. The rule grants it full control with
        ' Allow.
        Dim sid As New SecurityIdentifier(WellKnownSidType.WorldSid, Nothing)
        ' Like PruefeOrdner, this expects a trailing separator and removes it.
        newdir = Microsoft.VisualBasic.Left(pPfad, Len(pPfad) - 1)
        Dim accessRule As FileSystemAccessRule = New FileSystemAccessRule(sid, FileSystemRights.FullControl, AccessControlType.Allow)
        ' Loads the directory's existing security for the Group section only, adds the Everyone
        ' rule and writes the result back with SetAccessControl.
        Dim security As DirectorySecurity = New DirectorySecurity(newdir, AccessControlSections.Group)
        security.AddAccessRule(accessRule)
        Directory.SetAccessControl(newdir, security)



        If Err.Number <> 0 Then
            gLogW.WriteLine("[" & DateTime.Now.ToString() & "] KPPAT Auf " & newdir & " konnte kein Vollzugriff gewährt werden. Fehler: " & Err.Number & " " & Err.Description)
            gFehler = gFehler + 1
            Err.Clear()
        Else
            gLogW.WriteLine("[" & DateTime.Now.ToString() & "] KPPAT Auf " & newdir & " wurde Vollzugriff gewährt.")
        End If

    End Sub
    Public Function GetOS() As String
        Dim SysWOW64Pfad As String = "C:\WINDOWS\SysWOW64"

        ' The presence of the SysWOW64 folder is taken as a sign of 64-bit Windows, and the
        ' registry subpath prefix for the 32-bit view is returned. Otherwise an empty prefix is
        ' returned.
        If Directory.Exists(SysWOW64Pfad) Then
            GetOS = "Wow6432Node\"
        Else
            GetOS = ""
        End If

    End Function
    Public Function GetDataRoot(ByRef pInstanzname As String, ByVal pWas As String) As String
        'Liest den Datenpfad des SQL Servers aus der Registry

        Dim regpathTMP As RegistryKey
        Dim regpathTMPx64 As RegistryKey
        Dim regkey, regpfad As String
        GetDataRoot = String.Empty
        regkey = String.Empty

        ' Searches in two passes, first through the process's default registry view and then
        ' through the explicit 64-bit view. Each pass tries the instance's MSSQLSERVER value named
        ' pWas, then Setup\SQLDataRoot with "\DATA\" appended.
        gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Auslesen " & pWas & " SQL Server aus Registry 32 Bit...")
        regpfad = "SOFTWARE\Microsoft\Microsoft SQL Server\Instance Names\SQL"
        regpathTMP = Registry.LocalMachine.OpenSubKey(regpfad)
        If Not regpathTMP Is Nothing Then
            ' The Instance Names\SQL key maps an instance name to its instance ID. That ID becomes
            ' the subkey below Microsoft SQL Server. Without the mapping key, the lookup falls
            ' back to paths directly under Microsoft SQL Server.
            regkey = regpathTMP.GetValue(pInstanzname) & "\"
        Else
            regkey = ""
        End If

        regpathTMP = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Microsoft SQL Server\" & regkey & "MSSQLSERVER")

        If Not regpathTMP Is Nothing Then
            GetDataRoot = regpathTMP.GetValue(pWas)
        End If

        ' The SQLDataRoot fallback is used only when the instance key has no pWas value. The
        ' result keeps the final "\DATA\" suffix, so callers get a folder path ending with a
        ' backslash.
        If GetDataRoot = "" Then
            regpathTMP = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Microsoft SQL Server\" & regkey & "Setup")
            If Not regpathTMP Is Nothing Then
                GetDataRoot = regpathTMP.GetValue("SQLDataRoot")
                If GetDataRoot <> "" Then
                    GetDataRoot = GetDataRoot & "\DATA\"
                End If
                gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Auslesen " & pWas & " SQL Server aus Registry32 erfolgreich: " & GetDataRoot)
            Else
                GetDataRoot = ""
                gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Auslesen " & pWas & " SQL Server aus Registry32 nicht erfolgreich.")
            End If
        Else
            gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Auslesen " & pWas & " SQL Server aus Registry32 erfolgreich: " & GetDataRoot)
        End If

        ' The 64-bit pass runs only if the first pass found nothing. This covers a 32-bit process
        ' that would otherwise see only the redirected 32-bit keys.
        If GetDataRoot = "" Then
            gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Auslesen " & pWas & " SQL Server aus Registry 64 Bit...")
            regpfad = "SOFTWARE\Microsoft\Microsoft SQL Server\Instance Names\SQL"
            ' OpenBaseKey with Registry64 opens the 64-bit view of HKLM regardless of whether the
            ' process itself is 32-bit.
            regpathTMPx64 = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.LocalMachine, Microsoft.Win32.RegistryView.Registry64)
            regpathTMP = regpathTMPx64.OpenSubKey(regpfad)

            If Not regpathTMP Is Nothing Then
                regkey = regpathTMP.GetValue(pInstanzname) & "\"
            Else
                regkey = ""
            End If

            regpathTMP = regpathTMPx64.OpenSubKey("SOFTWARE\Microsoft\Microsoft SQL Server\" & regkey & "MSSQLSERVER")

            If Not regpathTMP Is Nothing Then
                GetDataRoot = regpathTMP.GetValue(pWas)
            End If

            If GetDataRoot = "" Then
                regpathTMP = regpathTMPx64.OpenSubKey("SOFTWARE\Microsoft\Microsoft SQL Server\" & regkey & "Setup")
                If Not regpathTMP Is Nothing Then
                    GetDataRoot = regpathTMP.GetValue("SQLDataRoot")
                    If GetDataRoot <> "" Then
                        GetDataRoot = GetDataRoot & "\DATA\"
                    End If
                    gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Auslesen " & pWas & " SQL Server aus Registry64 erfolgreich: " & GetDataRoot)
                Else
                    GetDataRoot = ""
                    gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Auslesen " & pWas & " SQL Server aus Registry64 nicht erfolgreich.")
                End If
            Else
                gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Auslesen " & pWas & " SQL Server aus Registry64 erfolgreich: " & GetDataRoot)
            End If
        End If
    End Function
    Public Sub FindSQLserversmitWELBEREX()
        'Generiert die Tabelle mit den Servern, auf denen KPPAT-Datenbanken vorhanden sind

        Dim i As Integer
        ' Setup.LocalServers and Setup.LocalServerVersions are filled together in
        ' Server_Vorhanden, so the counter i picks the version that belongs to the current server.
        i = 0
        Dim pProvider As String
        For Each objServer As Object In Setup.LocalServers.Items
            ' A server whose version needs a Native Client that is missing gets an empty provider
            ' and is skipped without a connection attempt.
            pProvider = Provider_Bestimmen(Setup.LocalServerVersions.Items(i).ToString)
            If pProvider <> "" Then

                ' A server is listed for uninstall when WELBEREXVorhanden can log in with the
                ' stored credentials. The server and its version are added at matching positions,
                ' as SQLVersion_vorschlagen expects.
                If WELBEREXVorhanden(objServer.ToString, pProvider) Then
                    UnInstall.MeineServer.Items.Add(objServer.ToString)
                    UnInstall.LocalServerVersions.Items.Add(Setup.LocalServerVersions.Items(i).ToString)
                End If
            End If
            i = i + 1
        Next
        UnInstall.Text = "Verfügbare SQL-Server mit KPPAT-Datenbanken"
        Application.DoEvents()
        UnInstall.Cursor = Cursors.Default
    End Sub
    Public Function Server_Vorhanden() As String
        'Prüft, ob SQL-Server vorhanden sind

        Dim SQLServerSuche As SqlDataSourceEnumerator
        Dim dSources As DataTable
        Dim dref As DataRow
        Dim LokalerServer, cpName As String

        gAlleServer = ""
        ' Both lists are cleared and refilled together, so their indices stay aligned for
        ' FindSQLserversmitWELBEREX and SQLVersion_vorschlagen.
        Setup.LocalServerVersions.Items.Clear()
        Setup.LocalServers.Items.Clear()
        SQLAnbindung.Cursor = Cursors.WaitCursor
        SQLAnbindung.InstallDB.Enabled = False

        cpName = My.Computer.Name.ToString()
        SQLAnbindung.Text = "Suche SQL-Server, bitte warten..."
        Application.DoEvents()
        ' The network-wide SQL Server browse can take a while, so the form shows a wait cursor and
        ' DoEvents repaints it first.
        SQLServerSuche = SqlDataSourceEnumerator.Instance
        dSources = SQLServerSuche.GetDataSources
        ' SQLServers haben den cpName als Anfang des Instanznamens. 
        For Each dref In dSources.Rows
            ' Column 0 is the server name, 1 the instance name and 3 the version. Only rows whose
            ' server name equals this computer's name are kept; a named instance is added as
            ' "PC01\SQLEXPRESS", the default instance as "PC01".
            If cpName = dref(0).ToString Then
                LokalerServer = dref(0).ToString
                If dref(1).ToString <> "" Then
                    LokalerServer = LokalerServer & "\" & dref(1).ToString
                End If
                gAlleServer = gAlleServer & vbCrLf & LokalerServer
                Setup.LocalServers.Items.Add(LokalerServer)

                Setup.LocalServerVersions.Items.Add(dref(3).ToString)
            End If
        Next
        SQLServerSuche = Nothing
        SQLAnbindung.Text = "Verfügbare SQL-Server"
        ' The returned string is the same list as gAlleServer. An empty string means no local
        ' instance was found.
        Server_Vorhanden = gAlleServer
        If Server_Vorhanden <> "" Then
            gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Erreichbare Microsoft SQL Server gefunden:" & gAlleServer)
        Else
            gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Keine erreichbaren Microsoft SQL Server gefunden")
        End If
        SQLAnbindung.Cursor = Cursors.Default
        Application.DoEvents()
    End Function

    Public Sub MeldungAnzeigenKPPAT(ByVal pText As String, ByVal pZahl As Integer)
        'Zeigt das Formular KPPAT an und zeigt Informationen zum Fortschritt an
        KPPAT.Fortschritt.Value = pZahl
        KPPAT.Meldung.Text = pText
        Application.DoEvents()

    End Sub
    Public Sub MeldungAnzeigenSQL(ByVal pText As String, ByVal pZahl As Integer)
        'Zeigt Fortschritt bei Anfügen der Datenbank an
        SQLAnbindung.Fortschritt.Value = pZahl
        SQLAnbindung.Meldung.Text = pText
        Application.DoEvents()

    End Sub
    Public Sub MeldungAnzeigenUninstall(ByVal pText As String, ByVal pZahl As Integer)
        'Zeigt Fortschritt bei Entfernen der Datenbank an

        UnInstall.Fortschritt.Value = pZahl
        UnInstall.Meldung.Text = pText
        Application.DoEvents()

    End Sub

    Public Function FindInstance(ByVal pServer As String) As String
        'Findet den Instanznamen aus pServer heraus
        Dim p As Integer

        ' InStr is 1-based and returns 0 when there is no backslash. In that case the default
        ' instance name is returned.
        p = InStr(1, pServer, "\")
        If p <> 0 Then
            ' The requested length runs past the end of the string, and Mid then returns the rest.
            ' "PC01\SQLEXPRESS" gives "SQLEXPRESS".
            FindInstance = Mid(pServer, p + 1, Len(pServer) - 1)
        Else
            FindInstance = "MSSQLSERVER"
        End If
    End Function
    Public Sub System_pruefen()
        'Systemprüfung vor der Installation von KPPAT

        gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Systemprüfung...")
        Setup.Cursor = Cursors.WaitCursor
        Setup.Starttext.Text = "Systemkonfiguration wird überprüft, bitte warten...."
        Setup.Show()
        Application.DoEvents()
        ' Setup is shown and repainted first, and then disabled so that no button can be clicked
        ' while the checks run.
        Setup.Enabled = False
        ' Server_Vorhanden fills gAlleServer, which is then written into the hint text.
        If Server_Vorhanden() <> "" Then
            Setup.OfficePfad.Text = "Es gibt erreichbare SQL Server auf Ihrem Computer: " & vbCrLf & gAlleServer & vbCrLf & vbCrLf & _
                "Wenn Sie KPPAT auf einem dieser Server installieren wollen," & vbCrLf & _
                "ist die Installation eines SQL Servers ab Version 2012 Express nicht notwendig."
        Else
            Setup.OfficePfad.Text = "Es gibt keine erreichbaren SQL Server auf Ihrem Computer. " & vbCrLf & _
            "Bitte installieren Sie als erstes einen SQL Server ab Version 2012 Express."
        End If

        ' This call also sets gAccessPfad, which VerknuepfungenAnlegen needs later. The Access
        ' runtime button is enabled only when the search result carries the error text.
        If GetMSAccessInformation.Contains("Fehler") Then
            Setup.AccessRuntime.Enabled = True
            Setup.OfficePfad.Text = Setup.OfficePfad.Text & vbCrLf & vbCrLf & "Keine passende Access-Version gefunden, " & vbCrLf & "bitte installieren Sie die Runtime-Version."
        Else
            Setup.AccessRuntime.Enabled = False
        End If
        ' Each button is enabled only when its action applies: installing Native Client 11 when it
        ' is missing, and uninstalling when the application's registry key exists.
        Setup.NativeClient11.Enabled = NativeClient11NichtInstalliert()
        Setup.Deinstallieren.Enabled = KPPAT_Regkey()

        Setup.Starttext.Text = "Hinweise zur Installation:"
        Setup.Cursor = Cursors.Default
        Setup.Enabled = True
        gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Systemprüfung abgeschlossen" & vbCrLf)
    End Sub

    Public Sub VerknuepfungenAnlegen(ByVal pDateipfad As String, ByVal pWas As String)
        'Verknüpfung für Desktop/Startmenü anlegen

        On Error GoTo L0
        gLogW.WriteLine("[" & DateTime.Now.ToString() & "] " & pWas & "-Verknüpfung anlegen...")

        Dim RegistryObject, ws, Link As Object
        Dim pWohin As String
        ' A WMI StdRegProv object is used to write the HKLM value, together with a WScript.Shell
        ' object that resolves the all-users folders and creates the shortcut.
        RegistryObject = GetObject("winmgmts:{impersonationLevel=impersonate}!\\.\root\default:StdRegProv")
        ws = CreateObject("WScript.Shell")
        ' Only the exact value "Desktop" selects the desktop. Any other value uses the all-users
        ' start menu.
        If pWas = "Desktop" Then
            pWohin = ws.SpecialFolders("AllUsersDesktop").ToString
        Else
            pWohin = ws.SpecialFolders("AllUsersStartmenu").ToString
        End If

        Link = ws.CreateShortcut(pWohin & "\WELBEREX Auswahltool SQL.lnk")
        Link.TargetPath = gAccessPfad
        ' The shortcut starts Access with the quoted frontend path as argument, so paths that
        ' contain spaces survive. WindowStyle 3 opens the window maximized.
        Link.arguments = Chr(34) & pDateipfad & "KPPAT.accde" & Chr(34)
        Link.WindowStyle = 3
        Link.IconLocation = pDateipfad & "KPPAT.ico"
        Link.Description = gLinkName
        Link.Save()
        ' The shortcut path is stored under the value name pWas plus "Link". Deinstallation reads
        ' "DesktopLink" and "StartmenuLink", so callers need to pass "Desktop" or "Startmenu" for
        ' the shortcut to be removed later.
        RegistryObject.SetStringValue(HKEY_LOCAL_MACHINE, gKeyPathAT, pWas & "Link", pWohin & "\WELBEREX Auswahltool SQL.lnk")

        gLogW.WriteLine("[" & DateTime.Now.ToString() & "] " & pWas & "-Verknüpfung wurde angelegt.")
        Exit Sub
L0:
        gLogW.WriteLine("[" & DateTime.Now.ToString() & "] " & pWas & "-Verknüpfung konnte nicht angelegt werden, Fehler: " & Err.Number & " " & Err.Description)
        gFehler = gFehler + 1
    End Sub
    Public Function fVS(ByVal strText As String) As String
        'Verschlüsselungsfunktion
        On Error Resume Next

        Dim strT As String
        Dim intByt, i As Integer
        fVS = ""

        ' Each character's code is shifted, with odd positions going down by 1 and even positions
        ' going up by 1. fES applies the opposite shift. For example, "AB" (65, 66) becomes 64 and
        ' 67, which is "@C".
        For i = 1 To Len(strText)

            strT = Mid(strText, i, 1)
            intByt = Asc(strT)
            If (i Mod 2) = 0 Then
                intByt = intByt + 1
            Else
                intByt = intByt - 1
            End If
            ' The code is wrapped into the range 1 to 255. A value above 255 loses 255 and a value
            ' below 1 gains 255, so code 0 at an odd position becomes 254.
            If intByt > 255 Then
                intByt = intByt - 255
            End If
            If intByt < 1 Then
                intByt = 255 + intByt
            End If

            fVS = fVS & Chr(intByt)
        Next i

    End Function
    Public Function fES(ByVal strText As String) As String
        'Entschlüsselungsfunktion

        On Error Resume Next
        Dim strT As String
        Dim intByt, i As Integer
        fES = ""

        For i = 1 To Len(strText)

            strT = Mid(strText, i, 1)
            intByt = Asc(strT)
            ' This is the mirror of fVS: odd positions go up by 1 and even positions go down by 1,
            ' using the same wrap. For example, "@C" gives back "AB".
            If (i Mod 2) <> 0 Then
                intByt = intByt + 1
            Else
                intByt = intByt - 1
            End If
            If intByt > 255 Then
                intByt = intByt - 255
            End If
            If intByt < 1 Then
                intByt = 255 + intByt
            End If

            fES = fES & Chr(intByt)
        Next i

    End Function
    Public Sub Verbindung_anlegen(ByVal pServer As String)
        'Verknüpfung zur SQL-Server-Datenbank in der Frontend-Datenbank anlegen

        Dim dbPfad, Frontendpfad, ODBCWert, OLEDBWert, SQLPW As String
        Dim regpath As RegistryKey
        Dim connection As New ADODB.Connection

        On Error GoTo L0
        gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Lege Verbindung zum Server im Frontend an...")

        ' The frontend's location comes from InstallLocation in the application's HKLM key.
        ' Without that value, nothing is written, yet the success line is still logged.
        regpath = Registry.LocalMachine.OpenSubKey(gKeyPathAT)
        If Not regpath Is Nothing Then
            dbPfad = regpath.GetValue("InstallLocation")
        Else
            dbPfad = ""
        End If
        If dbPfad <> "" Then

            If Microsoft.VisualBasic.Right(dbPfad, 1) <> "\" Then dbPfad = dbPfad & "\"
            Frontendpfad = dbPfad & "KPPAT.accde"


            ' The OLE DB string carries no password. The password is stored fVS-encoded in its own
            ' column, and the ODBC string's REGIONAL=NO goes along into the table.
            OLEDBWert = "Provider=" & gProvider & ";Persist Security Info=True;User ID=" & gSQLUser & ";Initial Catalog=" & gSQLDBNAme & ";Data Source=" & pServer
            ODBCWert = "ODBC;DRIVER={" & gProviderODBC & "};SERVER=" & pServer & ";DATABASE=" & gSQLDBNAme & ";UID=" & gSQLUser & ";REGIONAL=NO"
            SQLPW = fVS(gSQLPasswort)
            'Anlegen der Verbindung zum Server in KPPAT:
            connection.Open("provider=Microsoft.ACE.OLEDB.12.0;data source=" & Frontendpfad)
            ' Adds a connection row for this server with Freigegeben -1, Access's True. Every text
            ' value has its quotes doubled for the SQL literal.
            connection.Execute("Insert Into _tabVerbindungen (DBNAme, VerbindungOLEDB, VerbindungODBC, SQLDBName, SQLServer, Freigegeben, SQLPW) VALUES ('" & Replace(pServer, "'", "''") & "','" & Replace(OLEDBWert, "'", "''") & "','" & Replace(ODBCWert, "'", "''") & "','" & Replace(gSQLDBNAme, "'", "''") & "', '" & Replace(pServer, "'", "''") & "',-1, '" & Replace(SQLPW, "'", "''") & "')")

            ' Points the SQLServer system parameter in the frontend at the same server, which may
            ' include a port.
            connection.Execute("Update _tabSystemparameter SET ParameterWert = '" & Replace(pServer, "'", "''") & "' WHERE Parametername='SQLServer';")


            connection.Close()
            connection = Nothing
        End If
        gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Verbindung zum Server im Frontend angelegt.")
        Exit Sub
L0:
        gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Verbindung zum Server im Frontend konnte nicht angelegt werden. Fehler: " & Err.Number & " " & Err.Description)
        gFehler = gFehler + 1
        ' In the error path the frontend connection is closed only if it is still open (State 1).
        If connection.State = 1 Then connection.Close()
    End Sub
    Public Function WELBEREXVorhanden(ByVal pServermitPort As String, ByVal pProvider As String) As Boolean
        'Prüfen, ob Datenbank auf Server vorhanden ist

        Dim connectionstring As String
        gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Suche SQL Server mit KPPAT...")
        Dim connection As New ADODB.Connection
        On Error Resume Next
        ' The probe uses SQL authentication with the gSQL globals. A successful Open is the only
        ' criterion for a True result.
        connectionstring = "Provider=" & pProvider & ";Password=" & gSQLPasswort & ";User ID=" & gSQLUser & ";Data Source=" & pServermitPort

        With connection
            .CursorLocation = 3
            ' Mode 1 means read-only, and the 15-second timeouts keep the probe of servers that
            ' cannot be reached short.
            .Mode = 1
            .ConnectionTimeout = 15
            .CommandTimeout = 15

            .Open(connectionstring)
            If Err.Number = 0 Then
                WELBEREXVorhanden = True
            Else
                WELBEREXVorhanden = False
            End If
            Err.Clear()
            ' Close runs even when Open failed. Err was cleared just before and Resume Next is
            ' active, so that call cannot change the result.
            .Close()
        End With
        connection = Nothing
        gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Suche SQL Server mit KPPAT abgeschlossen." & vbCrLf)
    End Function
    Public Sub Deinstallation(ByVal pServer As String, ByVal pBenutzer As String, ByVal pPW As String)
        'Aktion bei Deinstallation
        On Error Resume Next
        ' gFehler is reset so that the final message counts only errors from this uninstall,
        ' including those added by DB_Loeschen_SQL.
        gFehler = 0
        Dim regpath As RegistryKey
        Dim installort, desktopLink, startmenuLink As String

        regpath = Registry.LocalMachine.OpenSubKey(gKeyPathAT)
        If Not regpath Is Nothing Then
            ' These are the values written during installation: the program folder and the two
            ' shortcut paths from VerknuepfungenAnlegen. Any of them may be empty and is then
            ' skipped.
            installort = regpath.GetValue("InstallLocation")
            desktopLink = regpath.GetValue("DesktopLink")
            startmenuLink = regpath.GetValue("StartmenuLink")
        Else
            installort = ""
            desktopLink = ""
            startmenuLink = ""
            gFehler = gFehler + 1
            gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Installationspfad in Registry nicht gefunden.")
        End If
        If installort <> "" Then

            If Microsoft.VisualBasic.Right(installort, 1) <> "\" Then installort = installort & "\"
            ' Recursive delete of the whole program folder, including the Access frontend.
            Directory.Delete(installort, True)
            If Err.Number <> 0 Then
                gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Programmordner konnte nicht gelöscht werden. Fehler: " & Err.Number & " " & Err.Description)
                gFehler = gFehler + 1
                Err.Clear()
            Else
                gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Programmordner wurde gelöscht.")
            End If
        End If
        If desktopLink <> "" Then
            File.Delete(desktopLink)
            If Err.Number <> 0 Then
                gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Desktop-Verknüpfung konnte nicht gelöscht werden. Fehler: " & Err.Number & " " & Err.Description)
                gFehler = gFehler + 1
                Err.Clear()
            Else
                gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Desktop-Verknüpfung wurde gelöscht.")
            End If
        End If
        If startmenuLink <> "" Then
            File.Delete(startmenuLink)
            If Err.Number <> 0 Then
                gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Startmenü-Verknüpfung konnte nicht gelöscht werden. Fehler: " & Err.Number & " " & Err.Description)
                gFehler = gFehler + 1
                Err.Clear()
            Else
                gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Startmenü-Verknüpfung wurde gelöscht.")
            End If
        End If

        ' The database and the login are removed through DB_Loeschen_SQL, which uses gSQLDBNAme
        ' and gSQLUser; those must be set before this call.
        DB_Loeschen_SQL(pServer, pPW, pBenutzer)

        regpath.Close()
        ' Deletes the application's HKLM key with everything below it. After this, KPPAT_Regkey
        ' returns False.
        Registry.LocalMachine.DeleteSubKeyTree(gKeyPathAT)
        If Err.Number <> 0 Then
            gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Registry-Eintrag SOFTWARE\LORDAVEX\KPPATSQL im Zweig LocalMachine konnte nicht gelöscht werden. Fehler: " & Err.Number & " " & Err.Description)
            gFehler = gFehler + 1
            Err.Clear()
        Else
            gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Registry-Eintrag SOFTWARE\LORDAVEX\KPPATSQL im Zweig LocalMachine wurde gelöscht.")
        End If

        ' A subtree with the same path is also removed under the current user's hive.
        Registry.CurrentUser.DeleteSubKeyTree(gKeyPathAT)

        If Err.Number <> 0 Then
            If Err.Number <> 5 Then
                gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Registry-Eintrag SOFTWARE\LORDAVEX\KPPATSQL im Zweig CurrentUser konnte nicht gelöscht werden. Fehler: " & Err.Number & " " & Err.Description)
                gFehler = gFehler + 1
            Else
                gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Registry-Eintrag SOFTWARE\LORDAVEX\KPPATSQL im Zweig CurrentUser wurde gelöscht.")
            End If
        End If


        ' Any counted failure, from files, links, registry or database, leads to the message that
        ' the uninstall was incomplete.
        If gFehler > 0 Then
            gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Deinstallation wurde mit Fehlern abgeschlossen. Eventuell müssen Sie einige Dateien manuell entfernen.")
            MsgBox("Die Deinstallation der Anwendung KPPAT konnte nicht vollständig durchgeführt werden. Eventuell müssen Sie einige Dateien manuell entfernen.")
        Else
            gLogW.WriteLine("[" & DateTime.Now.ToString() & "] Deinstallation wurde vollständig abgeschlossen.")
            MsgBox("Die Deinstallation der Anwendung KPPAT wurde vollständig durchgeführt.")
        End If
    End Sub

End Module
