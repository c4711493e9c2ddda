' Stand-in for WMI's registry provider: GetObject with the moniker
' "winmgmts:...\root\default:StdRegProv" gives a StdRegProv that writes Mono's registry. Being in
' the global namespace, this GetObject binds before the one of Microsoft.VisualBasic.
Imports Microsoft.Win32

Public Module WmiMoniker
    Public Function GetObject(Optional PathName As String = Nothing, Optional [Class] As String = Nothing) As Object
        If PathName IsNot Nothing AndAlso PathName.StartsWith("winmgmts:", StringComparison.OrdinalIgnoreCase) AndAlso
           PathName.EndsWith("\root\default:StdRegProv", StringComparison.OrdinalIgnoreCase) Then
            Return New StdRegProv()
        End If
        Return Interaction.GetObject(PathName, [Class])
    End Function
End Module

Public Class StdRegProv
    Private Shared Function Hive(hDefKey As Integer) As RegistryKey
        Return If(hDefKey = &H80000001, Registry.CurrentUser, Registry.LocalMachine)
    End Function

    Public Function CreateKey(hDefKey As Integer, sSubKeyName As String) As Integer
        Hive(hDefKey).CreateSubKey(sSubKeyName).Close()
        Return 0
    End Function

    ''' <summary>Returns 2 (not found) when the key does not exist, as the provider does.</summary>
    Public Function SetStringValue(hDefKey As Integer, sSubKeyName As String, sValueName As String, sValue As String) As Integer
        Using k = Hive(hDefKey).OpenSubKey(sSubKeyName, True)
            If k Is Nothing Then Return 2
            k.SetValue(sValueName, sValue)
        End Using
        Return 0
    End Function
End Class
