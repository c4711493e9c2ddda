''' <summary>
''' Checks the setup's front-end install by what it leaves behind. Each test calls
''' InstallApplication with an export path, then reads back the registry, the copied files, the
''' shortcut files, the parameters, the Log and the messages shown. The first test covers a full
''' run, the second an empty export path, and the third a run where one source file is missing. In
''' the third, the error is counted in gFehler and the later steps still run. That test moves the
''' logo aside and puts it back in Finally, so the source file is there again for the other tests.
''' </summary>
Public Class ApplicationInstallTests
    Inherits SetupTestBase

    <Test>
    Public Sub InstallPutsTheFrontEndInPlace()
        Dim folder = InstallApplication(Root & "/Export")
        Dim key = Registry.LocalMachine.OpenSubKey("SOFTWARE\LORDAVEX\KPPATSQL")
        ' The expected location keeps the backslashes the program appends after Root, so the
        ' stored value is compared exactly as built.
        Assert.That(key.GetValue("InstallLocation"), [Is].EqualTo(Root & "/Programme\KPPATSQL\"))
        Dim links = {"AllUsersDesktop/", "AllUsersStartmenu/"}.Select(Function(l) Root & "/WSCRIPT_SPECIALFOLDERS/" & l & "WELBEREX Auswahltool SQL.lnk").ToArray()
        ' Backslashes are turned into slashes before comparing, so this check does not depend on
        ' the separator used to join the special folder and the link name.
        Assert.That(CStr(key.GetValue("DesktopLink")).Replace("\", "/"), [Is].EqualTo(links(0)))
        Assert.That(CStr(key.GetValue("StartmenuLink")).Replace("\", "/"), [Is].EqualTo(links(1)))
        Assert.That(Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Office\11.0\Access\Security").GetValue("level"), [Is].EqualTo(1))
        For Each f In {"KPPAT.accde", "KPPAT.ico", "Logo.bmp", "Aktiv.bmp"}
            Assert.That(File.Exists(folder & f), f)
        Next
        For Each l In links
            Assert.That(File.ReadAllLines(l), Does.Contain("TargetPath=" & Root & "/Office/MSACCESS.EXE").And.Contain("Arguments=""" & Root & "/Programme\KPPATSQL\KPPAT.accde"""))
        Next
        For Each p In {"ExportPfad", "ImportPfad"}
            Assert.That(Parameter(folder, p), [Is].EqualTo(Root & "/Export\"))
        Next
        Assert.That(Directory.Exists(Root & "/Export"))
        Assert.That(Log(), Does.Contain("KPPAT-Registry-Objekte angelegt.").And.Contain("Sicherheitsabfrage für Access ausgeschaltet.").And.Contain("Installationsordner").And.Contain("Kopiere Datei Aktiv.bmp abgeschlossen.").And.Contain("Desktop-Verknüpfung wurde angelegt.").And.Contain("Startmenu-Verknüpfung wurde angelegt.").And.Contain("KPPAT-Frontendinstallation beendet"))
        ' Mono grants no NTFS rights, so that one step is logged and counted.
        Assert.That(Log(), Does.Contain("konnte kein Vollzugriff gewährt werden"))
        ' The last message reports a faulty run because the NTFS rights step failed.
        Assert.That(Messages.Last(), Does.Contain("fehlerhaft"))
        Assert.That(Forms.KPPAT.IsDisposed Or Not Forms.KPPAT.Visible)
    End Sub

    <Test>
    Public Sub EmptyExportPathLeavesTheParametersEmpty()
        Dim folder = InstallApplication("")
        For Each p In {"ExportPfad", "ImportPfad"}
            Assert.That(Parameter(folder, p), [Is].EqualTo(""))
        Next
        Assert.That(Log(), Does.Not.Contain("Exportordner"))
    End Sub

    <Test>
    Public Sub MissingSourceFileIsCountedAndTheLaterStepsRun()
        Dim logo = Path.GetDirectoryName(Application.ExecutablePath) & "/KPPAT791/Logos/Logo.bmp"
        File.Move(logo, logo & ".weg")
        Try
            Dim folder = InstallApplication(Root & "/Export")
            Assert.That(Log(), Does.Contain("Fehler beim Kopieren von Datei Logo.bmp"))
            ' 2 counts the missing Logo.bmp plus the NTFS rights step that Mono cannot grant, as
            ' in the first test.
            Assert.That(gFehler, [Is].EqualTo(2))
            Assert.That(File.Exists(folder & "Aktiv.bmp"))
            Assert.That(Parameter(folder, "ExportPfad"), [Is].EqualTo(Root & "/Export\"))
        Finally
            File.Move(logo & ".weg", logo)
        End Try
    End Sub
End Class
