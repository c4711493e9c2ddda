' The one entry of the stand-ins' scripts, run with mono:
'   Stubs.exe instance [NAME [SAPASSWORD [VERSION [PORT]]]]  sets up a SQL Server stand-in instance
'   Stubs.exe msiexec /i PACKAGE                              stand-in for the Windows Installer
Imports System.Text.RegularExpressions
Imports Microsoft.Win32

Public Module Program
    Public Function Main(args() As String) As Integer
        If args.Length >= 1 AndAlso args(0) = "instance" Then
            Dim a = {"SQLEXPRESS", "sa", "14.0.1000.169", "1433"}
            For n = 1 To Math.Min(args.Length - 1, a.Length)
                a(n - 1) = args(n)
            Next
            Dim i = SqlServerInstance.Create(a(0), a(1), a(2), a(3))
            Console.WriteLine(Environment.MachineName & "\" & i.Name & " set up in " & i.Folder)
            Return 0
        ElseIf args.Length = 3 AndAlso args(0) = "msiexec" AndAlso args(1).ToLowerInvariant() = "/i" Then
            Return Msiexec(SqlServerInstance.LocalPath(args(2)))
        End If
        Console.Error.WriteLine("usage: Stubs.exe instance [NAME [SAPASSWORD [VERSION [PORT]]]] | msiexec /i PACKAGE")
        Return 1
    End Function

    ''' <summary>
    ''' A package is a text file that lists its registry entries as a .reg file does:
    ''' [HKEY_LOCAL_MACHINE\key] and then "name"="value" lines.
    ''' </summary>
    Private Function Msiexec(package As String) As Integer
        If Not File.Exists(package) Then
            Console.Error.WriteLine("This installation package could not be opened: " & package)
            Return 1619
        End If
        Dim key As RegistryKey = Nothing
        For Each line In File.ReadAllLines(package)
            Dim k = Regex.Match(line, "^\[HKEY_LOCAL_MACHINE\\(.+)\]\s*$")
            Dim v = Regex.Match(line, "^""(.*)""=""(.*)""\s*$")
            If k.Success Then
                If key IsNot Nothing Then key.Close()
                key = Registry.LocalMachine.CreateSubKey(k.Groups(1).Value)
            ElseIf v.Success AndAlso key IsNot Nothing Then
                key.SetValue(v.Groups(1).Value, v.Groups(2).Value)
            End If
        Next
        If key IsNot Nothing Then key.Close()
        Return 0
    End Function
End Module
