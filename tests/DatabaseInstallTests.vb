Public Class DatabaseInstallTests
    Inherits SetupTestBase

    ''' <summary>
    ''' The empty port gives a connection source that is the bare server name; a port is appended
    ''' after a comma.
    ''' </summary>
    <TestCase("")>
    <TestCase("1433")>
    Public Sub InstallCreatesTheDatabaseWithATrialLicence(port As String)
        Dim folder = InstallApplication(Root & "/Export")
        Dim d = OpenDatabaseForm()
        d.Portnummer.Text = port
        ' For port "1433" this is the machine name, "\SQLEXPRESS,1433"; for "" it is just Server.
        Dim source = Server & If(port = "", "", "," & port)
        Dim data = Root & "/SQLSERVER_STANDIN_ROOT/SQLEXPRESS/DATA"
        Assert.That(d.MeineServer.Text, [Is].EqualTo(Server))
        Assert.That(d.ServerVersion.SelectedItem, [Is].EqualTo("SQL Server 2017"))
        ' Both paths default to the same DATA folder, so comparing the joined texts checks both at
        ' once.
        Assert.That(d.Datenpfad.Text & d.LogFilePfad.Text, [Is].EqualTo(data & data))
        d.InstallDB.PerformClick()

        Assert.That(Query(Master, "SELECT password || ' ' || roles || ' ' || defaultdb FROM logins WHERE name = 'kppuser'"), [Is].EqualTo("geheim dbcreator KPPDB"))
        ' The master stores backslash paths as the setup wrote them, while File.Exists below uses
        ' forward slashes.
        Assert.That(Query(Master, "SELECT datafile || ' ' || logfile || ' ' || owner FROM databases WHERE name = 'KPPDB'"), [Is].EqualTo(data & "\KPPDB.mdf " & data & "\KPPDB.ldf kppuser"))
        Assert.That(File.Exists(data & "/KPPDB.ldf"))
        ' SQLite returns a comparison as an integer, so 1 means DBK was left NULL.
        Assert.That(Query(data & "/KPPDB.mdf", "SELECT DBK IS NULL FROM _tabVersion"), [Is].EqualTo(1))
        ' DBD is passed through fES before CDate parses it.
        Dim trialEnd = CDate(fES(CStr(Query(data & "/KPPDB.mdf", "SELECT DBD FROM _tabVersion"))))
        ' The one-minute tolerance covers the time between the install writing the value and this
        ' check.
        Assert.That(trialEnd, [Is].EqualTo(Date.Now.AddDays(60)).Within(TimeSpan.FromMinutes(1)))
        ' Freigegeben holds -1, the Visual Basic value of True.
        Assert.That(Query(folder & "KPPAT.accde", "SELECT SQLDBName || ' ' || SQLServer || ' ' || Freigegeben FROM _tabVerbindungen"), [Is].EqualTo("KPPDB " & source & " -1"))
        Assert.That(Parameter(folder, "SQLServer"), [Is].EqualTo(source))
        Assert.That(Forms.Setup.Deinstallieren.Enabled)
        Assert.That(Log(), Does.Contain("Testversion wurde aktiviert").And.Contain("KPPAT-Backendinstallation beendet."))
    End Sub

    <Test>
    Public Sub FieldsAreCheckedInTheirOrder()
        Dim d = OpenDatabaseForm()
        ' Each click should report only the first empty field in this order; restoring that
        ' field's text lets the next click move to the next one.
        Dim fields = {d.txtUserID, d.txtPwd, d.DBName, d.DBBenutzer, d.DBPasswort, d.DBPasswortWiederholung}
        Dim texts = fields.Select(Function(f) f.Text).ToArray()
        Dim expected = {"SQL-Benutzer an.", "das Passwort an.", "Namen für die Datenbank", "Namen für den SQL-Benutzer", "gewünschte Passwort", "wiederholen Sie"}
        Dim expectMessage = Sub(text As String)
                                d.InstallDB.PerformClick()
                                Assert.That(Messages.Last(), Does.Contain(text))
                            End Sub
        For Each f In fields
            f.Text = ""
        Next
        ' Example: all six empty, the first click names the SQL user; once txtUserID is refilled,
        ' the second names the password, and so on.
        For i = 0 To fields.Length - 1
            expectMessage(expected(i))
            fields(i).Text = texts(i)
        Next
        ' The mismatch is only reported once every field is filled.
        d.DBPasswortWiederholung.Text = "anders"
        expectMessage("stimmen nicht überein")
        d.DBPasswortWiederholung.Text = "geheim"
        d.Datenpfad.Text = ""
        expectMessage("Datendatei")
        ' Root is an existing folder, so the data path passes and the log path is reached next.
        d.Datenpfad.Text = Root
        d.LogFilePfad.Text = ""
        expectMessage("Logfile")
        ' The fresh instance holds one login, so no validation failure added a login.
        Assert.That(Query(Master, "SELECT count(*) FROM logins"), [Is].EqualTo(1))
    End Sub

    <TestCase("123", "", "", "")>
    <TestCase("000", "000000", "00000", "0")>
    Public Sub InvalidKeyStopsBeforeAnythingIsWritten(t1 As String, t2 As String, t3 As String, t4 As String)
        Dim d = OpenDatabaseForm()
        d.T1.Text = t1 : d.T2.Text = t2 : d.T3.Text = t3 : d.T4.Text = t4
        d.InstallDB.PerformClick()
        Assert.That(Messages.Last(), Does.Contain("keinen gültigen Lizenzschlüssel"))
        ' The two counts are joined as text: "10" is one login and no database.
        Assert.That(Query(Master, "SELECT (SELECT count(*) FROM logins) || (SELECT count(*) FROM databases)"), [Is].EqualTo("10"))
    End Sub

    <Test>
    Public Sub SecondInstallOfTheSameNameAsksToOverwrite()
        InstallApplication("")
        OpenDatabaseForm().InstallDB.PerformClick()
        ' Cleared so that First() is the first message of the second install.
        Messages.Clear()
        OpenDatabaseForm().InstallDB.PerformClick()
        Assert.That(Messages.First(), Does.Contain("existiert bereits eine Datenbank mit dem Namen KPPDB"))
        Assert.That(Log(), Does.Contain("The backup set holds a backup of a database other than the existing 'KPPDB' database."))
        ' Splitting on the success line gives three parts only when it appears twice, so both
        ' installs finished.
        Assert.That(Log().Split({"Datenbank KPPDB wurde erfolgreich angelegt."}, StringSplitOptions.None).Length, [Is].EqualTo(3))
    End Sub
End Class
