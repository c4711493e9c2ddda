' Stand-in for Microsoft SQL Server: its instances live in one folder, set by the environment
' variable SQLSERVER_STANDIN_ROOT, one folder per instance. Each instance keeps its version, port,
' logins and databases in master.db (SQLite); each database is an SQLite file at its data path.
Imports Mono.Data.Sqlite
Imports Microsoft.Win32

Public Class SqlServerException
    Inherits Exception
    Public ReadOnly Property SqlNumber As Integer

    Public Sub New(number As Integer, message As String)
        MyBase.New(message)
        SqlNumber = number
    End Sub
End Class

Public Class SqlServerInstance
    Public ReadOnly Property Name As String
    Public ReadOnly Property Folder As String

    Public Shared ReadOnly Property Root As String
        Get
            Dim r = Environment.GetEnvironmentVariable("SQLSERVER_STANDIN_ROOT")
            If String.IsNullOrEmpty(r) Then r = Path.Combine(Path.GetTempPath(), "sqlserver-standin")
            Return r
        End Get
    End Property

    Private Sub New(instanceName As String)
        Name = instanceName.ToUpperInvariant()
        Folder = Path.Combine(Root, Name)
    End Sub

    ''' <summary>The instances set up on this machine.</summary>
    Public Shared Function All() As List(Of SqlServerInstance)
        Dim list As New List(Of SqlServerInstance)
        If Directory.Exists(Root) Then
            For Each d In Directory.GetDirectories(Root)
                If File.Exists(Path.Combine(d, "master.db")) Then list.Add(New SqlServerInstance(Path.GetFileName(d)))
            Next
        End If
        Return list
    End Function

    Public Shared Function Find(instanceName As String) As SqlServerInstance
        Dim i As New SqlServerInstance(instanceName)
        Return If(File.Exists(Path.Combine(i.Folder, "master.db")), i, Nothing)
    End Function

    ''' <summary>Sets up an instance as a SQL Server setup does: folder, sa login, registry keys.</summary>
    Public Shared Function Create(instanceName As String, saPassword As String, version As String, port As String) As SqlServerInstance
        Dim i As New SqlServerInstance(instanceName)
        Dim data = Path.Combine(i.Folder, "DATA")
        Directory.CreateDirectory(data)
        ' Deleting master.db lets Create run again on an existing name: it resets that instance's
        ' logins and database list, while its database files stay. SQL Server setup instead
        ' refuses an instance name that is already in use.
        File.Delete(Path.Combine(i.Folder, "master.db"))
        ' Passwords are stored and later compared as plain text, unlike SQL Server, which keeps
        ' only password hashes.
        i.Run("CREATE TABLE server(version TEXT, port TEXT);" &
              "CREATE TABLE logins(name TEXT PRIMARY KEY COLLATE NOCASE, password TEXT, roles TEXT, defaultdb TEXT);" &
              "CREATE TABLE databases(name TEXT PRIMARY KEY COLLATE NOCASE, datafile TEXT, logfile TEXT, owner TEXT, state TEXT);" &
              "INSERT INTO server VALUES(@v, @p); INSERT INTO logins VALUES('sa', @pw, 'sysadmin', 'master');",
              "@v", version, "@p", port, "@pw", saPassword)
        Dim folderKey = "MSSQL" & version.Split("."c)(0) & "." & i.Name
        Using k = Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Microsoft SQL Server\Instance Names\SQL")
            k.SetValue(i.Name, folderKey)
        End Using
        Using k = Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Microsoft SQL Server\" & folderKey & "\MSSQLServer")
            k.SetValue("DefaultData", data)
            k.SetValue("DefaultLog", data)
        End Using
        Return i
    End Function

    Public ReadOnly Property Version As String
        Get
            Return CStr(Scalar("SELECT version FROM server"))
        End Get
    End Property

    Public ReadOnly Property Port As String
        Get
            Return CStr(Scalar("SELECT port FROM server"))
        End Get
    End Property

    Public Shared Function LocalPath(p As String) As String
        Return p.Replace("\"c, Path.DirectorySeparatorChar)
    End Function

    Public Shared Function OpenFile(file As String) As SqliteConnection
        Dim c As New SqliteConnection("Data Source=" & LocalPath(file))
        c.Open()
        Return c
    End Function

    ''' <summary>Runs SQL on master.db with @name, value pairs as parameters.</summary>
    Public Sub Run(sql As String, ParamArray args() As String)
        Using c = OpenFile(Path.Combine(Folder, "master.db")), cmd = Command(c, sql, args)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Function Scalar(sql As String, ParamArray args() As String) As Object
        Using c = OpenFile(Path.Combine(Folder, "master.db")), cmd = Command(c, sql, args)
            Dim r = cmd.ExecuteScalar()
            Return If(r Is DBNull.Value, Nothing, r)
        End Using
    End Function

    Private Shared Function Command(c As SqliteConnection, sql As String, args() As String) As SqliteCommand
        Dim cmd As New SqliteCommand(sql, c)
        For n = 0 To args.Length - 2 Step 2
            cmd.Parameters.AddWithValue(args(n), args(n + 1))
        Next
        Return cmd
    End Function
End Class
