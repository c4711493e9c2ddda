''' <summary>
''' Starts the setup as the application would and checks the main window's state after its system
''' check, which buttons follow from registry keys already present, the wizard's path through the
''' options form to the database form, and the Access Runtime hint. Each test starts with no setup
''' registry keys, so every component counts as missing unless a test writes its key first.
''' </summary>
Public Class StartTests
    Inherits SetupTestBase

    <Test>
    Public Sub StartRunsTheSystemCheckAndShowsTheWizard()
        Dim s = StartSetup()
        Assert.That(File.Exists(gLogdatei.Replace("\", "/")))
        Assert.That(Log(), Does.Contain("Systemprüfung abgeschlossen"))
        Assert.That(s.OfficePfad.Text, Does.Contain(Server))
        Assert.That(s.NativeClient11.Enabled, [Is].True)
        Assert.That(s.Deinstallieren.Enabled, [Is].False)
        Assert.That(s.AccessRuntime.Enabled, [Is].True)
        Assert.That(s.Enabled And Forms.Assistent.Visible)
    End Sub

    <Test>
    Public Sub ButtonsFollowWhatIsInstalled()
        ' These three keys make the Native Client, the application and Access appear installed
        ' before the check runs.
        WriteKey("SOFTWARE\Microsoft\Microsoft SQL Server Native Client 11.0\CurrentVersion", "Version", "11.4.7462.6")
        WriteKey("SOFTWARE\LORDAVEX\KPPATSQL", "InstallLocation", Root)
        WriteKey("SOFTWARE\Microsoft\Office\16.0\Access\InstallRoot", "Path", Root & "\")
        Dim s = StartSetup()
        Assert.That(s.NativeClient11.Enabled, [Is].False)
        Assert.That(s.Deinstallieren.Enabled, [Is].True)
        Assert.That(s.AccessRuntime.Enabled, [Is].False)
        Assert.That(s.OfficePfad.Text, Does.Not.Contain("Runtime"))
    End Sub

    <Test>
    Public Sub WizardLeadsFromOptionsToTheDatabaseInstall()
        StartSetup()
        Forms.Assistent.btn_next.PerformClick()
        Dim o = Forms.Optionen
        Assert.That(o.Visible And Not Forms.Assistent.Visible)
        o.rb_normal.Checked = True
        Assert.That(o.tb_install.Text, Does.StartWith("Vollständige Installation."))
        o.rb_level1.Checked = True
        Assert.That(o.tb_install.Text, Does.StartWith("Setup de laboro."))
        ' Back must hide the options form and show the wizard again.
        o.btn_back.PerformClick()
        Assert.That(Forms.Assistent.Visible And Not o.Visible)
        Forms.Assistent.btn_next.PerformClick()
        ' Next from the wizard and then from the options form opens the database form.
        o.btn_next.PerformClick()
        Assert.That(Forms.SQLAnbindung.Visible And Not o.Visible)
        ' Only the one instance made by the base class is listed.
        Assert.That(Forms.SQLAnbindung.MeineServer.Items.Cast(Of Object).Select(Function(i) i.ToString()), [Is].EqualTo({Server}))
        Forms.Assistent.btn_quit.PerformClick()
        Assert.That(Forms.Assistent.IsDisposed Or Not Forms.Assistent.Visible)
    End Sub

    <Test>
    Public Sub AccessRuntimeTellsWhereToGetIt()
        StartSetup().AccessRuntime.PerformClick()
        ' Has.Some is used because the box need not be the only or the last message.
        Assert.That(Messages, Has.Some.Contains("Access-Runtime-Umgebung"))
    End Sub
End Class
