' Stand-in for the Windows Script Host shell (ProgId WScript.Shell): special folders are folders
' below the one named by the environment variable WSCRIPT_SPECIALFOLDERS, and a shortcut's Save
' writes the shortcut file with its fields, one "Name=Value" a line.
Imports System.Runtime.InteropServices

<ProgId("WScript.Shell")>
Public Class WshShell
    Public Function SpecialFolders(name As String) As String
        Dim root = Environment.GetEnvironmentVariable("WSCRIPT_SPECIALFOLDERS")
        If String.IsNullOrEmpty(root) Then root = Path.Combine(Path.GetTempPath(), "SpecialFolders")
        Dim folder = Path.Combine(root, name)
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    Public Function CreateShortcut(pathName As String) As WshShortcut
        Return New WshShortcut With {.FullName = pathName}
    End Function
End Class

Public Class WshShortcut
    Public Property FullName As String
    Public Property TargetPath As String
    Public Property Arguments As String
    Public Property WindowStyle As Integer
    Public Property IconLocation As String
    Public Property Description As String

    Public Sub Save()
        File.WriteAllLines(SqlServerInstance.LocalPath(FullName), {"TargetPath=" & TargetPath, "Arguments=" & Arguments,
            "WindowStyle=" & WindowStyle, "IconLocation=" & IconLocation, "Description=" & Description})
    End Sub
End Class
