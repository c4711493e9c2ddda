' Stand-in for a SQL Server session reached through the Native Client: the login of Open and the
' statements the setup sends, with SQL Server's errors.
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Public Class SqlSession
    Private _instance As SqlServerInstance
    Private _database As String
    Private _login As String

    Private Const Name As String = "\[((?:[^\]]|\]\])+)\]"
    Private Const Text As String = "N?'((?:[^']|'')*)'"
    Private Const Opts As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline

    Public Shared Function Parse(connectionString As String) As Dictionary(Of String, String)
        Dim parts As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each p In connectionString.Split(";"c)
            Dim eq = p.IndexOf("="c)
            If eq > 0 Then parts(p.Substring(0, eq).Trim()) = p.Substring(eq + 1).Trim()
        Next
        Return parts
    End Function

    Public Shared Function Value(parts As Dictionary(Of String, String), key As String) As String
        Return If(parts.ContainsKey(key), parts(key), "")
    End Function

    ''' <summary>Data Source is host\instance or host alone, with an optional ",port".</summary>
    Public Shared Function Open(parts As Dictionary(Of String, String)) As SqlSession
        Dim source = Value(parts, "data source"), port = "", instanceName = "MSSQLSERVER"
        If source.Contains(",") Then
            port = source.Substring(source.IndexOf(","c) + 1).Trim()
            source = source.Substring(0, source.IndexOf(","c)).Trim()
        End If
        If source.Contains("\") Then
            instanceName = source.Substring(source.IndexOf("\"c) + 1)
            source = source.Substring(0, source.IndexOf("\"c))
        End If
        Dim host = source.ToLowerInvariant()
        ' Only this machine's names resolve to an instance. SQL Server also accepts remote hosts,
        ' which here always end in error 53.
        Dim instance = If(host = Environment.MachineName.ToLowerInvariant() OrElse host = "." OrElse host = "localhost" OrElse host = "(local)", SqlServerInstance.Find(instanceName), Nothing)
        If instance Is Nothing OrElse (port <> "" AndAlso port <> instance.Port) Then
            Throw New SqlServerException(53, "Named Pipes Provider: Could not open a connection to SQL Server [53]. A network-related or instance-specific error has occurred while establishing a connection to SQL Server.")
        End If

        Dim s As New SqlSession With {._instance = instance, ._database = "master", ._login = Environment.MachineName & "\" & Environment.UserName}
        If Not Value(parts, "integrated security").Equals("SSPI", StringComparison.OrdinalIgnoreCase) Then
            Dim user = Value(parts, "user id")
            s._login = user
            Dim password = instance.Scalar("SELECT password FROM logins WHERE name = @n", "@n", user)
            If password Is Nothing OrElse CStr(password) <> Value(parts, "password") Then
                Throw New SqlServerException(18456, "Login failed for user '" & user & "'.")
            End If
            s._database = CStr(instance.Scalar("SELECT defaultdb FROM logins WHERE name = @n", "@n", user))
            If Not s.Exists(s._database) Then Throw New SqlServerException(4064, "Cannot open user default database. Login failed.")
        End If
        Dim catalog = Value(parts, "initial catalog")
        If catalog <> "" Then
            If Not s.Exists(catalog) Then Throw New SqlServerException(4060, "Cannot open database """ & catalog & """ requested by the login. The login failed.")
            s._database = catalog
        End If
        Return s
    End Function

    Private Function Exists(database As String) As Boolean
        Return database.Equals("master", StringComparison.OrdinalIgnoreCase) OrElse
            _instance.Scalar("SELECT name FROM databases WHERE name = @n", "@n", database) IsNot Nothing
    End Function

    Private Function LoginExists(login As String) As Boolean
        Return _instance.Scalar("SELECT name FROM logins WHERE name = @n", "@n", login) IsNot Nothing
    End Function

    Private Sub RequireLogin(login As String)
        If Not LoginExists(login) Then
            Throw New SqlServerException(15007, "'" & login & "' is not a valid login or you do not have permission.")
        End If
    End Sub

    Private Shared Function Unquote(s As String) As String
        Return s.Replace("]]", "]").Replace("''", "'")
    End Function

    Public Sub Execute(sql As String)
        Dim m As Match
        m = Regex.Match(sql, "^\s*CREATE\s+LOGIN\s+" & Name & "\s+WITH\s+PASSWORD\s*=\s*" & Text, Opts)
        If m.Success Then
            Dim login = Unquote(m.Groups(1).Value)
            If LoginExists(login) Then
                Throw New SqlServerException(15025, "The server principal '" & login & "' already exists.")
            End If
            ' The password is stored as given, with no password policy check, whereas SQL Server
            ' checks policy by default on CREATE LOGIN.
            _instance.Run("INSERT INTO logins VALUES(@n, @p, '', 'master')", "@n", login, "@p", Unquote(m.Groups(2).Value))
            Return
        End If
        m = Regex.Match(sql, "^\s*EXEC\s+(?:sys\.)?sp_addsrvrolemember\s+(?:@loginame\s*=\s*)?" & Text & "\s*,\s*(?:@rolename\s*=\s*)?" & Text, Opts)
        If m.Success Then
            Dim login = Unquote(m.Groups(1).Value)
            RequireLogin(login)
            ' Any role name is appended, unlike SQL Server, which rejects a name that is not a
            ' server role.
            _instance.Run("UPDATE logins SET roles = trim(roles || ' ' || @r) WHERE name = @n", "@n", login, "@r", Unquote(m.Groups(2).Value))
            Return
        End If
        m = Regex.Match(sql, "^\s*RESTORE\s+DATABASE\s+" & Name & "\s+FROM\s+DISK\s*=\s*" & Text & "\s+WITH\s+(REPLACE\s*,\s*)?MOVE\s+" & Text & "\s+TO\s+" & Text & "\s*,\s*MOVE\s+" & Text & "\s+TO\s+" & Text, Opts)
        If m.Success Then
            Dim database = Unquote(m.Groups(1).Value), backup = Unquote(m.Groups(2).Value)
            Dim dataFile = Unquote(m.Groups(5).Value), logFile = Unquote(m.Groups(7).Value)
            If Not File.Exists(SqlServerInstance.LocalPath(backup)) Then
                Throw New SqlServerException(3201, "Cannot open backup device '" & backup & "'. Operating system error 2(The system cannot find the file specified.).")
            End If
            If Exists(database) AndAlso m.Groups(3).Value = "" Then
                Throw New SqlServerException(3154, "The backup set holds a backup of a database other than the existing '" & database & "' database.")
            End If
            ' The backup file is copied as the data file and the log file is left empty. SQL
            ' Server instead reads the backup set and rebuilds both files from it.
            File.Copy(SqlServerInstance.LocalPath(backup), SqlServerInstance.LocalPath(dataFile), True)
            File.WriteAllBytes(SqlServerInstance.LocalPath(logFile), New Byte() {})
            _instance.Run("INSERT OR REPLACE INTO databases VALUES(@n, @d, @l, (SELECT owner FROM databases WHERE name = @n), 'MULTI_USER')",
                          "@n", database, "@d", dataFile, "@l", logFile)
            _instance.Run("UPDATE databases SET owner = @o WHERE name = @n AND owner IS NULL", "@n", database, "@o", _login)
            Return
        End If
        m = Regex.Match(sql, "^\s*EXEC\s+(?:sys\.)?sp_defaultdb\s+" & Text & "\s*,\s*" & Text, Opts)
        If m.Success Then
            Dim login = Unquote(m.Groups(1).Value), database = Unquote(m.Groups(2).Value)
            RequireLogin(login)
            If Not Exists(database) Then Throw New SqlServerException(15010, "The database '" & database & "' does not exist. Supply a valid database name.")
            _instance.Run("UPDATE logins SET defaultdb = @d WHERE name = @n", "@n", login, "@d", database)
            Return
        End If
        m = Regex.Match(sql, "^\s*EXEC\s+(?:sys\.)?sp_changedbowner\s+" & Text, Opts)
        If m.Success Then
            Dim login = Unquote(m.Groups(1).Value)
            If _database.Equals("master", StringComparison.OrdinalIgnoreCase) Then
                Throw New SqlServerException(15109, "Cannot change the owner of the master, model, tempdb or distribution database.")
            End If
            If Not LoginExists(login) Then
                Throw New SqlServerException(15151, "Cannot find the principal '" & login & "', because it does not exist or you do not have permission.")
            End If
            _instance.Run("UPDATE databases SET owner = @o WHERE name = @n", "@n", _database, "@o", login)
            Return
        End If
        m = Regex.Match(sql, "^\s*ALTER\s+DATABASE\s+" & Name & "\s+SET\s+(SINGLE_USER|MULTI_USER)\b", Opts)
        If m.Success Then
            Dim database = Unquote(m.Groups(1).Value)
            If Not Exists(database) Then
                Throw New SqlServerException(5011, "User does not have permission to alter database '" & database & "', the database does not exist, or the database is not in a state that allows access checks.")
            End If
            _instance.Run("UPDATE databases SET state = @s WHERE name = @n", "@n", database, "@s", m.Groups(2).Value.ToUpperInvariant())
            Return
        End If
        m = Regex.Match(sql, "^\s*DROP\s+DATABASE\s+" & Name & "\s*$", Opts)
        If m.Success Then
            Dim database = Unquote(m.Groups(1).Value)
            Dim dataFile = _instance.Scalar("SELECT datafile FROM databases WHERE name = @n", "@n", database)
            If dataFile Is Nothing Then Throw New SqlServerException(3701, "Cannot drop the database '" & database & "', because it does not exist or you do not have permission.")
            ' The files are deleted without checking whether a session is still using the
            ' database, which SQL Server refuses to drop.
            File.Delete(SqlServerInstance.LocalPath(CStr(dataFile)))
            File.Delete(SqlServerInstance.LocalPath(CStr(_instance.Scalar("SELECT logfile FROM databases WHERE name = @n", "@n", database))))
            _instance.Run("DELETE FROM databases WHERE name = @n", "@n", database)
            Return
        End If
        m = Regex.Match(sql, "^\s*EXEC\s+(?:sys\.)?sp_droplogin\s+" & Text, Opts)
        If m.Success Then
            Dim login = Unquote(m.Groups(1).Value)
            RequireLogin(login)
            _instance.Run("DELETE FROM logins WHERE name = @n", "@n", login)
            Return
        End If
        ' Any other statement runs on the current database's data file.
        Dim dataFileName = If(_database.Equals("master", StringComparison.OrdinalIgnoreCase), Path.Combine(_instance.Folder, "master.db"),
                      CStr(_instance.Scalar("SELECT datafile FROM databases WHERE name = @n", "@n", _database)))
        ' Such statements go to SQLite as written, so T-SQL that SQLite does not understand fails
        ' here although SQL Server would run it.
        Using c = SqlServerInstance.OpenFile(dataFileName), cmd As New SqliteCommand(sql, c)
            cmd.ExecuteNonQuery()
        End Using
    End Sub
End Class
