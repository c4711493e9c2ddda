Imports System.Reflection
Imports Mono.Data.Sqlite

''' <summary>
''' Each test starts from a clean machine: its own folders for the log, the install root, the
''' SQL Server stand-in and the shortcuts, no registry keys of the setup, and one stand-in instance
''' (this machine\SQLEXPRESS). Message boxes are answered from Answers (OK when empty) and their
''' texts kept in Messages.
''' </summary>
Public MustInherit Class SetupTestBase
    Protected Root As String
    Protected Shared ReadOnly Messages As New List(Of String)
    Protected Shared ReadOnly Answers As New Queue(Of DialogResult)
    Private Shared WithEvents DialogTimer As New Timer With {.Interval = 20}

    Friend Shared ReadOnly Property Forms As SetupKPPAT_Local.My.MyProject.MyForms
        Get
            Return SetupKPPAT_Local.My.MyProject.Forms
        End Get
    End Property

    Protected ReadOnly Property Server As String = Environment.MachineName & "\SQLEXPRESS"

    <SetUp>
    Public Sub StartClean()
        Assert.That(Environment.GetEnvironmentVariable("MONO_REGISTRY_PATH"), [Is].Not.Empty, "the tests clear the registry: run them as the README says")
        Root = Path.Combine(Path.GetTempPath(), "kppat-tests", Guid.NewGuid().ToString("N"))
        For Each v In {"Tmp", "ProgramFiles", "SQLSERVER_STANDIN_ROOT", "WSCRIPT_SPECIALFOLDERS"}
            Directory.CreateDirectory(Path.Combine(Root, v))
            Environment.SetEnvironmentVariable(v, Path.Combine(Root, v))
        Next
        Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE", False)
        SqlServerInstance.Create("SQLEXPRESS", "saPasswort", "14.0.1000.169", "1433")
        Messages.Clear()
        Answers.Clear()
        DialogTimer.Start()
    End Sub

    <TearDown>
    Public Sub CloseAll()
        DialogTimer.Stop()
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        Forms.Setup = Nothing
        Forms.Assistent = Nothing
        Forms.Optionen = Nothing
        Forms.KPPAT = Nothing
        Forms.SQLAnbindung = Nothing
        Forms.UnInstall = Nothing
        If gLogW IsNot Nothing Then gLogW.Dispose()
    End Sub

    Private Shared Sub DialogTimer_Tick(sender As Object, e As EventArgs) Handles DialogTimer.Tick
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible AndAlso f.DialogResult = DialogResult.None Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.OK)
            End If
        Next
    End Sub

    ''' <summary>Starts the setup as My.Application does: the main window with its system check.</summary>
    Protected Function StartSetup() As Setup
        Forms.Setup.Show()
        Application.DoEvents()
        Return Forms.Setup
    End Function

    ''' <summary>Installs the application through the KPPAT form as Setup opens it; returns its folder.</summary>
    Protected Function InstallApplication(export As String) As String
        WriteKey("SOFTWARE\Microsoft\Office\16.0\Access\InstallRoot", "Path", Root & "/Office/")
        If Not Forms.Setup.Visible Then StartSetup()
        Forms.Setup.KPPAT_Installation.PerformClick()
        Forms.KPPAT.Installationspfad.Text = Root & "/Programme"
        Forms.KPPAT.Exportpfad.Text = export
        Forms.KPPAT.InstallKPPAT.PerformClick()
        Return Root & "/Programme/KPPATSQL/"
    End Function

    ''' <summary>Opens SQLAnbindung as Setup does, with the Native Client installed and every field filled.</summary>
    Protected Function OpenDatabaseForm() As SQLAnbindung
        WriteKey("SOFTWARE\Microsoft\Microsoft SQL Server Native Client 11.0\CurrentVersion", "Version", "11.4.7462.6")
        If Not Forms.Setup.Visible Then StartSetup()
        Forms.Setup.KPPDB.PerformClick()
        Dim d = Forms.SQLAnbindung
        d.txtUserID.Text = "sa"
        d.txtPwd.Text = "saPasswort"
        d.DBName.Text = "KPPDB"
        d.DBBenutzer.Text = "kppuser"
        d.DBPasswort.Text = "geheim"
        d.DBPasswortWiederholung.Text = "geheim"
        Return d
    End Function

    Protected ReadOnly Property Master As String
        Get
            Return Root & "/SQLSERVER_STANDIN_ROOT/SQLEXPRESS/master.db"
        End Get
    End Property

    Protected Shared Function Parameter(folder As String, name As String) As Object
        Return Query(folder & "KPPAT.accde", "SELECT ParameterWert FROM _tabSystemparameter WHERE Parametername='" & name & "'")
    End Function

    ''' <summary>The log as written so far: Mono lets no other stream of this process open it, cat can.</summary>
    Protected Shared Function Log() As String
        Using p = Process.Start(New ProcessStartInfo("cat", """" & gLogdatei.Replace("\", "/") & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Return p.StandardOutput.ReadToEnd()
        End Using
    End Function

    Protected Shared Sub WriteKey(key As String, name As String, value As String)
        Registry.LocalMachine.CreateSubKey(key).SetValue(name, value)
    End Sub

    ''' <summary>Reads one value of an SQLite file (the front-end, a database's data file, master.db).</summary>
    Protected Shared Function Query(file As String, sql As String) As Object
        Using c As New SqliteConnection("Data Source=" & file.Replace("\", "/")), cmd As New SqliteCommand(sql, c)
            c.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function
End Class
