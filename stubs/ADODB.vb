' Stand-in for ADO's Connection (ADODB), with just the members the setup calls. The provider
' Microsoft.ACE.OLEDB.12.0 opens the Access file, which here is an SQLite file; SQLNCLI10 and
' SQLNCLI11 reach the SQL Server stand-in (SqlSession.vb). Any other provider fails in Open.
Imports Mono.Data.Sqlite

Namespace ADODB
    Public Class Connection
        Public Property CursorLocation As Integer
        Public Property Mode As Integer
        Public Property ConnectionTimeout As Integer
        Public Property CommandTimeout As Integer

        Private _file As SqliteConnection
        Private _session As SqlSession

        Public Sub Open(ConnectionString As String)
            Dim parts = SqlSession.Parse(ConnectionString)
            Select Case SqlSession.Value(parts, "provider").ToUpperInvariant()
                Case "MICROSOFT.ACE.OLEDB.12.0"
                    Dim f = SqlSession.Value(parts, "data source")
                    If Not File.Exists(SqlServerInstance.LocalPath(f)) Then Throw New FileNotFoundException("Could not find file '" & f & "'.")
                    _file = SqlServerInstance.OpenFile(f)
                Case "SQLNCLI10", "SQLNCLI11"
                    _session = SqlSession.Open(parts)
                Case Else
                    Throw New InvalidOperationException("Provider cannot be found. It may not be properly installed.")
            End Select
        End Sub

        Public Sub Execute(CommandText As String)
            If _session IsNot Nothing Then
                _session.Execute(CommandText)
            ElseIf _file IsNot Nothing Then
                Using cmd As New SqliteCommand(CommandText, _file)
                    cmd.ExecuteNonQuery()
                End Using
            Else
                Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
            End If
        End Sub

        ''' <summary>1 (adStateOpen) while open, else 0 (adStateClosed).</summary>
        Public ReadOnly Property State As Integer
            Get
                Return If(_file Is Nothing AndAlso _session Is Nothing, 0, 1)
            End Get
        End Property

        Public Sub Close()
            If _file Is Nothing AndAlso _session Is Nothing Then Throw New InvalidOperationException("Operation is not allowed when the object is closed.")
            If _file IsNot Nothing Then _file.Dispose()
            _file = Nothing
            _session = Nothing
        End Sub
    End Class
End Namespace
