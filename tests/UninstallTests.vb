''' <summary>
''' Each test runs both installs through their forms and opens UnInstall from Setup with its fields
''' filled, then checks the uninstall. Suche must find the server before UnInstallDB is enabled; a
''' full run removes the folder, the shortcuts, the data files, the database, the login and the
''' registry key. A wrong password, empty fields or a missing registry key each stop the run short,
''' in their own way.
''' </summary>
Public Class UninstallTests
    Inherits SetupTestBase

    ''' <summary>
    ''' Set by InstallAndOpenUninstall so each test can check the installed folder afterwards.
    ''' </summary>
    Private _folder As String

    ''' <summary>Both installs made through their forms (on an instance of another version, if given), then UnInstall opened from Setup and filled.</summary>
    Private Function InstallAndOpenUninstall(password As String, Optional version As String = Nothing) As UnInstall
        ' The instance is created again with the given version before anything is installed on it.
        If version IsNot Nothing Then SqlServerInstance.Create("SQLEXPRESS", "saPasswort", version, "1433")
        _folder = InstallApplication(Root & "/Export")
        Dim d = OpenDatabaseForm()
        d.ServerVersion.SelectedItem = "SQL Server 2017"
        d.InstallDB.PerformClick()
        Forms.Setup.Deinstallieren.PerformClick()
        Dim u = Forms.UnInstall
        u.DBName.Text = "KPPDB"
        u.DBBenutzer.Text = "kppuser"
        u.DBPasswort.Text = password
        u.txtUserID.Text = "sa"
        u.txtPwd.Text = "saPasswort"
        ' Cleared so each test sees only messages from the uninstall itself.
        Messages.Clear()
        Return u
    End Function

    <Test>
    Public Sub UninstallRemovesEverythingTheInstallsMade()
        Dim u = InstallAndOpenUninstall("geheim")
        Dim key = Registry.LocalMachine.OpenSubKey("SOFTWARE\LORDAVEX\KPPATSQL")
        ' The shortcut paths are read before the uninstall deletes the key that holds them.
        Dim links = {"DesktopLink", "StartmenuLink"}.Select(Function(n) CStr(key.GetValue(n)).Replace("\", "/")).ToList()
        Assert.That(links.All(Function(l) File.Exists(l)))
        u.Suche.PerformClick()
        Assert.That(u.MeineServer.Items.Cast(Of Object).Select(Function(i) i.ToString()), [Is].EqualTo({Server}))
        Assert.That(u.MeineServer.Text, [Is].EqualTo(Server))
        Assert.That(u.UnInstallDB.Enabled)
        u.UnInstallDB.PerformClick()

        Assert.That(Directory.Exists(_folder), [Is].False)
        Assert.That(links.Any(Function(l) File.Exists(l)), [Is].False)
        ' The uninstall must delete the data and log files, not just drop the database.
        Assert.That(Directory.GetFiles(Root & "/SQLSERVER_STANDIN_ROOT/SQLEXPRESS/DATA"), [Is].Empty)
        Assert.That(Query(Master, "SELECT (SELECT count(*) FROM databases) || (SELECT count(*) FROM logins WHERE name = 'kppuser')"), [Is].EqualTo("00"))
        Assert.That(Registry.LocalMachine.OpenSubKey("SOFTWARE\LORDAVEX\KPPATSQL"), [Is].Null)
        Assert.That(Forms.Setup.Deinstallieren.Enabled, [Is].False)
        Assert.That(Messages.Last(), Does.Contain("vollständig durchgeführt"))
    End Sub

    <Test>
    Public Sub SearchFindsAServerOf2019()
        Dim u = InstallAndOpenUninstall("geheim", "15.0.2000.5")
        u.Suche.PerformClick()
        Assert.That(u.MeineServer.Items.Cast(Of Object).Select(Function(i) i.ToString()), [Is].EqualTo({Server}))
        Assert.That(Log(), Does.Contain("Provider SQLNCLI11 wird zur Verbindungsherstellung benutzt."))
    End Sub

    <Test>
    Public Sub SearchWithAWrongPasswordFindsNoServer()
        ' A password other than the one set at install makes the search find no server.
        Dim u = InstallAndOpenUninstall("falsch")
        u.Suche.PerformClick()
        Assert.That(u.MeineServer.Items, [Is].Empty)
        Assert.That(u.UnInstallDB.Enabled, [Is].False)
    End Sub

    <Test>
    Public Sub SearchChecksTheFieldsInTheirOrder()
        ' With the password already empty and both names cleared, each click reports the first
        ' empty field; filling it with "x" moves the next click on to the next field.
        Dim u = InstallAndOpenUninstall("")
        u.DBName.Text = ""
        u.DBBenutzer.Text = ""
        For Each check In {(u.DBName, "Namen für die Datenbank"), (u.DBBenutzer, "Namen für den SQL-Benutzer"), (u.DBPasswort, "gewünschte Passwort")}
            u.Suche.PerformClick()
            Assert.That(Messages.Last(), Does.Contain(check.Item2))
            check.Item1.Text = "x"
        Next
        ' The installed database is still there, so no click got past validation.
        Assert.That(Query(Master, "SELECT count(*) FROM databases"), [Is].EqualTo(1))
    End Sub

    <Test>
    Public Sub UninstallWithoutTheKeyEndsIncomplete()
        Dim u = InstallAndOpenUninstall("geheim")
        u.Suche.PerformClick()
        ' The key is deleted after the search has enabled UnInstallDB, so the uninstall itself
        ' cannot find the install path.
        Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\LORDAVEX\KPPATSQL")
        u.UnInstallDB.PerformClick()
        Assert.That(Log(), Does.Contain("Installationspfad in Registry nicht gefunden."))
        Assert.That(gFehler, [Is].GreaterThan(0))
        Assert.That(Messages.Last(), Does.Contain("nicht vollständig"))
        ' Without the path the application folder stays in place.
        Assert.That(Directory.Exists(_folder))
    End Sub
End Class
