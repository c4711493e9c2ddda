Module Rechte

    Public Enum NTFSInherit
        SubFoldersAndFiles = 0 ' Veerbt an Unterordner und Dateien - Transparent Files, Transparent Folders 
        ThisFolderSubFoldersAndFiles = 1 'Gilt für diesen Ordner, Unterordner und Dateien
        ThisFolderAndSubFolders = 2 'Gilt für diesen Ordner und Unterordner
        SubFoldersOnly = 3 'Gilt nur für Unterordner 
        ThisFolderAndFiles = 4 'Gilt für diesen Ordner und Dateien
        FilesOnly = 5 'Gilt nur für Dateien 
        ThisFolderOnly = 6 'Gilt nur für diesen Ordner
    End Enum

    '***********************************************************************************
    'Definiert die Sicherheitseinstellungen eines Objekts neu
    '***********************************************************************************
    Public Sub Ordnerrechte(ByVal sFolderPath As String, ByVal sNameAccount As String, ByVal niNTFSInherit As NTFSInherit, ByVal fsrPermissions As System.Security.AccessControl.FileSystemRights, ByVal actAccess As System.Security.AccessControl.AccessControlType)
        Try

            Dim inheritance As System.Security.AccessControl.InheritanceFlags
            Dim propagation As System.Security.AccessControl.PropagationFlags
            Dim acAuthorizationRule As System.Security.AccessControl.FileSystemAccessRule

            'Gruppen aus dem Verzeichnis
            Dim disModifyFolder As New System.IO.DirectoryInfo(sFolderPath)
            'Sicherheit
            Dim directorySecurity As System.Security.AccessControl.DirectorySecurity = disModifyFolder.GetAccessControl()
            'Called Account
            Dim userAccount As System.Security.Principal.SecurityIdentifier = System.Security.Principal.WindowsIdentity.GetCurrent().User
            'Lese User und Rechte auf Folder
            Dim authorizationRuleCollection As Object
            authorizationRuleCollection = directorySecurity.GetAccessRules(True, True, GetType(System.Security.Principal.NTAccount))
            'Variable definieren
            inheritance = New System.Security.AccessControl.InheritanceFlags
            propagation = New System.Security.AccessControl.PropagationFlags

            'Sets the Inheritance flags values
            If niNTFSInherit = NTFSInherit.SubFoldersAndFiles Then
                inheritance = System.Security.AccessControl.InheritanceFlags.ContainerInherit + System.Security.AccessControl.InheritanceFlags.ObjectInherit 'For Enhert: Subfolders and Files - Transparent Files, Transparent Folders
                propagation = System.Security.AccessControl.PropagationFlags.InheritOnly 'For erbt: Sub Folders and Files (Not This Folder)
            ElseIf niNTFSInherit = NTFSInherit.SubFoldersOnly Then
                inheritance = System.Security.AccessControl.InheritanceFlags.ContainerInherit 'For Enhert: Sub Folders only
                propagation = System.Security.AccessControl.PropagationFlags.InheritOnly 'For erbt: Sub Folders Only
            ElseIf niNTFSInherit = NTFSInherit.ThisFolderAndFiles Then
                inheritance = System.Security.AccessControl.InheritanceFlags.ObjectInherit 'For Enhert: This folder and files
                propagation = System.Security.AccessControl.PropagationFlags.None 'For erbt: This folder and files
            ElseIf niNTFSInherit = NTFSInherit.ThisFolderAndSubFolders Then
                inheritance = System.Security.AccessControl.InheritanceFlags.ContainerInherit 'For Enhert: This folders and sub folders
                propagation = System.Security.AccessControl.PropagationFlags.None 'For erbt: This folders and sub folders
            ElseIf niNTFSInherit = NTFSInherit.ThisFolderSubFoldersAndFiles Then
                inheritance = System.Security.AccessControl.InheritanceFlags.ContainerInherit + System.Security.AccessControl.InheritanceFlags.ObjectInherit 'For Enhert:this Folder, sub folders, and files
                propagation = System.Security.AccessControl.PropagationFlags.None 'For erbt: This Folder, Sub Folders, and Files
            ElseIf niNTFSInherit = NTFSInherit.FilesOnly Then
                inheritance = System.Security.AccessControl.InheritanceFlags.ObjectInherit 'For Enhert: Files only
                propagation = System.Security.AccessControl.PropagationFlags.InheritOnly 'For erbt: Files only
            ElseIf niNTFSInherit = NTFSInherit.ThisFolderOnly Then
                inheritance = System.Security.AccessControl.InheritanceFlags.None 'For Enhert: This Folder only
                propagation = System.Security.AccessControl.PropagationFlags.None 'For erbt: This folder only
            End If

            acAuthorizationRule = New System.Security.AccessControl.FileSystemAccessRule(sNameAccount, fsrPermissions, inheritance, propagation, actAccess)

            'Zugriffsregel wird hinzugefügt
            directorySecurity.ModifyAccessRule(System.Security.AccessControl.AccessControlModification.Add, acAuthorizationRule, True)
            'Fügt neuen Rechte der Acl von DirectorySecurity hinzu
            disModifyFolder.SetAccessControl(directorySecurity)

        Catch e As Exception
            MsgBox(e.ToString)
        End Try
    End Sub
End Module
