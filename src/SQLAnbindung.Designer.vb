<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SQLAnbindung
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SQLAnbindung))
        Me.InstallDB = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkIntSec = New System.Windows.Forms.CheckBox()
        Me.txtPwd = New System.Windows.Forms.TextBox()
        Me.txtUserID = New System.Windows.Forms.TextBox()
        Me.MeineServer = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LogFilePfad = New System.Windows.Forms.TextBox()
        Me.LogPath = New System.Windows.Forms.Button()
        Me.Datenpfad = New System.Windows.Forms.TextBox()
        Me.DataPath = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Sicherungpfad = New System.Windows.Forms.TextBox()
        Me.BackupPath = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.MusterDB = New System.Windows.Forms.CheckBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Fortschritt = New System.Windows.Forms.ProgressBar()
        Me.Portnummer = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Meldung = New System.Windows.Forms.Label()
        Me.T4 = New System.Windows.Forms.TextBox()
        Me.T3 = New System.Windows.Forms.TextBox()
        Me.T2 = New System.Windows.Forms.TextBox()
        Me.T1 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.vKey = New System.Windows.Forms.TextBox()
        Me.ServerVersion = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Abbruch = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.DBPasswort = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.DBPasswortWiederholung = New System.Windows.Forms.TextBox()
        Me.DBName = New System.Windows.Forms.TextBox()
        Me.DBBenutzer = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'InstallDB
        '
        Me.InstallDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InstallDB.Location = New System.Drawing.Point(86, 568)
        Me.InstallDB.Name = "InstallDB"
        Me.InstallDB.Size = New System.Drawing.Size(209, 29)
        Me.InstallDB.TabIndex = 22
        Me.InstallDB.Text = "&Weiter"
        Me.InstallDB.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(525, 17)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Bitte geben Sie den SQL-Server an, auf dem die Datenbank installiert werden soll." & _
    ""
        '
        'chkIntSec
        '
        Me.chkIntSec.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkIntSec.AutoSize = True
        Me.chkIntSec.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIntSec.Location = New System.Drawing.Point(429, 102)
        Me.chkIntSec.Name = "chkIntSec"
        Me.chkIntSec.Size = New System.Drawing.Size(146, 21)
        Me.chkIntSec.TabIndex = 6
        Me.chkIntSec.Text = "&Integrated Security"
        Me.chkIntSec.UseVisualStyleBackColor = True
        '
        'txtPwd
        '
        Me.txtPwd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPwd.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPwd.Location = New System.Drawing.Point(160, 114)
        Me.txtPwd.Name = "txtPwd"
        Me.txtPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPwd.Size = New System.Drawing.Size(261, 24)
        Me.txtPwd.TabIndex = 5
        Me.txtPwd.UseSystemPasswordChar = True
        '
        'txtUserID
        '
        Me.txtUserID.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtUserID.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUserID.Location = New System.Drawing.Point(160, 87)
        Me.txtUserID.Name = "txtUserID"
        Me.txtUserID.Size = New System.Drawing.Size(261, 24)
        Me.txtUserID.TabIndex = 4
        '
        'MeineServer
        '
        Me.MeineServer.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.MeineServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MeineServer.FormattingEnabled = True
        Me.MeineServer.Location = New System.Drawing.Point(11, 32)
        Me.MeineServer.Name = "MeineServer"
        Me.MeineServer.Size = New System.Drawing.Size(561, 24)
        Me.MeineServer.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 92)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(132, 17)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "Serveradministrator"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(9, 119)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(109, 17)
        Me.Label3.TabIndex = 35
        Me.Label3.Text = "Admin-Passwort"
        '
        'LogFilePfad
        '
        Me.LogFilePfad.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LogFilePfad.Location = New System.Drawing.Point(12, 368)
        Me.LogFilePfad.Name = "LogFilePfad"
        Me.LogFilePfad.Size = New System.Drawing.Size(567, 23)
        Me.LogFilePfad.TabIndex = 13
        '
        'LogPath
        '
        Me.LogPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LogPath.Location = New System.Drawing.Point(585, 364)
        Me.LogPath.Name = "LogPath"
        Me.LogPath.Size = New System.Drawing.Size(146, 27)
        Me.LogPath.TabIndex = 14
        Me.LogPath.Text = "O&rdner auswählen"
        Me.LogPath.UseVisualStyleBackColor = True
        '
        'Datenpfad
        '
        Me.Datenpfad.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Datenpfad.Location = New System.Drawing.Point(11, 321)
        Me.Datenpfad.Name = "Datenpfad"
        Me.Datenpfad.Size = New System.Drawing.Size(567, 23)
        Me.Datenpfad.TabIndex = 11
        '
        'DataPath
        '
        Me.DataPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataPath.Location = New System.Drawing.Point(585, 317)
        Me.DataPath.Name = "DataPath"
        Me.DataPath.Size = New System.Drawing.Size(146, 27)
        Me.DataPath.TabIndex = 12
        Me.DataPath.Text = "&Ordner auswählen"
        Me.DataPath.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(9, 301)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(161, 17)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Pfad für die Daten-Datei"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 348)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(136, 17)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Pfad für die Log-File"
        '
        'Sicherungpfad
        '
        Me.Sicherungpfad.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sicherungpfad.Location = New System.Drawing.Point(12, 468)
        Me.Sicherungpfad.Name = "Sicherungpfad"
        Me.Sicherungpfad.Size = New System.Drawing.Size(567, 23)
        Me.Sicherungpfad.TabIndex = 20
        '
        'BackupPath
        '
        Me.BackupPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BackupPath.Location = New System.Drawing.Point(585, 464)
        Me.BackupPath.Name = "BackupPath"
        Me.BackupPath.Size = New System.Drawing.Size(146, 27)
        Me.BackupPath.TabIndex = 21
        Me.BackupPath.Text = "&Datei  auswählen"
        Me.BackupPath.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 448)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(259, 17)
        Me.Label6.TabIndex = 40
        Me.Label6.Text = "Pfad für die zu importierende Sicherung"
        '
        'MusterDB
        '
        Me.MusterDB.AutoSize = True
        Me.MusterDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MusterDB.Location = New System.Drawing.Point(12, 412)
        Me.MusterDB.Name = "MusterDB"
        Me.MusterDB.Size = New System.Drawing.Size(247, 21)
        Me.MusterDB.TabIndex = 15
        Me.MusterDB.Text = "&Erstinstallation ( Leere Datenbank)"
        Me.MusterDB.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Fortschritt
        '
        Me.Fortschritt.Location = New System.Drawing.Point(15, 510)
        Me.Fortschritt.Name = "Fortschritt"
        Me.Fortschritt.Size = New System.Drawing.Size(706, 17)
        Me.Fortschritt.TabIndex = 44
        '
        'Portnummer
        '
        Me.Portnummer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Portnummer.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Portnummer.Location = New System.Drawing.Point(514, 59)
        Me.Portnummer.Name = "Portnummer"
        Me.Portnummer.Size = New System.Drawing.Size(58, 24)
        Me.Portnummer.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(426, 63)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(85, 17)
        Me.Label7.TabIndex = 46
        Me.Label7.Text = "Portnummer"
        '
        'Meldung
        '
        Me.Meldung.AutoSize = True
        Me.Meldung.Location = New System.Drawing.Point(15, 530)
        Me.Meldung.Name = "Meldung"
        Me.Meldung.Size = New System.Drawing.Size(39, 13)
        Me.Meldung.TabIndex = 47
        Me.Meldung.Text = "Label3"
        '
        'T4
        '
        Me.T4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T4.Location = New System.Drawing.Point(556, 412)
        Me.T4.MaxLength = 1
        Me.T4.Name = "T4"
        Me.T4.Size = New System.Drawing.Size(16, 22)
        Me.T4.TabIndex = 19
        '
        'T3
        '
        Me.T3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T3.Location = New System.Drawing.Point(499, 412)
        Me.T3.MaxLength = 5
        Me.T3.Name = "T3"
        Me.T3.Size = New System.Drawing.Size(52, 22)
        Me.T3.TabIndex = 18
        '
        'T2
        '
        Me.T2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T2.Location = New System.Drawing.Point(442, 412)
        Me.T2.MaxLength = 6
        Me.T2.Name = "T2"
        Me.T2.Size = New System.Drawing.Size(52, 22)
        Me.T2.TabIndex = 17
        '
        'T1
        '
        Me.T1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.T1.Location = New System.Drawing.Point(404, 412)
        Me.T1.MaxLength = 3
        Me.T1.Name = "T1"
        Me.T1.Size = New System.Drawing.Size(33, 22)
        Me.T1.TabIndex = 16
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(291, 413)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(107, 17)
        Me.Label8.TabIndex = 40
        Me.Label8.Text = "Lizenzschlüssel"
        '
        'vKey
        '
        Me.vKey.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vKey.Location = New System.Drawing.Point(629, 415)
        Me.vKey.MaxLength = 250
        Me.vKey.Name = "vKey"
        Me.vKey.Size = New System.Drawing.Size(52, 22)
        Me.vKey.TabIndex = 48
        Me.vKey.Visible = False
        '
        'ServerVersion
        '
        Me.ServerVersion.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ServerVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ServerVersion.FormattingEnabled = True
        Me.ServerVersion.Location = New System.Drawing.Point(160, 60)
        Me.ServerVersion.Name = "ServerVersion"
        Me.ServerVersion.Size = New System.Drawing.Size(261, 24)
        Me.ServerVersion.TabIndex = 2
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(8, 64)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(134, 17)
        Me.Label9.TabIndex = 50
        Me.Label9.Text = "SQL Server Version"
        '
        'Abbruch
        '
        Me.Abbruch.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Abbruch.Location = New System.Drawing.Point(429, 568)
        Me.Abbruch.Name = "Abbruch"
        Me.Abbruch.Size = New System.Drawing.Size(209, 29)
        Me.Abbruch.TabIndex = 23
        Me.Abbruch.Text = "&Abbruch"
        Me.Abbruch.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(11, 183)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(112, 17)
        Me.Label10.TabIndex = 52
        Me.Label10.Text = "Datenbankname"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(10, 210)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(102, 17)
        Me.Label11.TabIndex = 54
        Me.Label11.Text = "SQL-Benutzer "
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(10, 236)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(69, 17)
        Me.Label12.TabIndex = 56
        Me.Label12.Text = "Passwort "
        '
        'DBPasswort
        '
        Me.DBPasswort.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBPasswort.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DBPasswort.Location = New System.Drawing.Point(160, 232)
        Me.DBPasswort.Name = "DBPasswort"
        Me.DBPasswort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.DBPasswort.Size = New System.Drawing.Size(261, 24)
        Me.DBPasswort.TabIndex = 9
        Me.DBPasswort.UseSystemPasswordChar = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(11, 155)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(189, 17)
        Me.Label13.TabIndex = 52
        Me.Label13.Text = "Seit Version 6.0 frei wählbar:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(10, 264)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(145, 17)
        Me.Label16.TabIndex = 60
        Me.Label16.Text = "Passwort wiederholen"
        '
        'DBPasswortWiederholung
        '
        Me.DBPasswortWiederholung.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBPasswortWiederholung.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DBPasswortWiederholung.Location = New System.Drawing.Point(160, 260)
        Me.DBPasswortWiederholung.Name = "DBPasswortWiederholung"
        Me.DBPasswortWiederholung.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.DBPasswortWiederholung.Size = New System.Drawing.Size(261, 24)
        Me.DBPasswortWiederholung.TabIndex = 10
        Me.DBPasswortWiederholung.UseSystemPasswordChar = True
        '
        'DBName
        '
        Me.DBName.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBName.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DBName.Location = New System.Drawing.Point(160, 178)
        Me.DBName.Name = "DBName"
        Me.DBName.Size = New System.Drawing.Size(261, 24)
        Me.DBName.TabIndex = 7
        '
        'DBBenutzer
        '
        Me.DBBenutzer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBBenutzer.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DBBenutzer.Location = New System.Drawing.Point(160, 205)
        Me.DBBenutzer.Name = "DBBenutzer"
        Me.DBBenutzer.Size = New System.Drawing.Size(261, 24)
        Me.DBBenutzer.TabIndex = 8
        '
        'SQLAnbindung
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(743, 609)
        Me.ControlBox = False
        Me.Controls.Add(Me.DBBenutzer)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.DBPasswortWiederholung)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.DBPasswort)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Abbruch)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.ServerVersion)
        Me.Controls.Add(Me.vKey)
        Me.Controls.Add(Me.T4)
        Me.Controls.Add(Me.T3)
        Me.Controls.Add(Me.T2)
        Me.Controls.Add(Me.T1)
        Me.Controls.Add(Me.Meldung)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Portnummer)
        Me.Controls.Add(Me.Fortschritt)
        Me.Controls.Add(Me.MusterDB)
        Me.Controls.Add(Me.Sicherungpfad)
        Me.Controls.Add(Me.BackupPath)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.LogFilePfad)
        Me.Controls.Add(Me.LogPath)
        Me.Controls.Add(Me.Datenpfad)
        Me.Controls.Add(Me.DataPath)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.MeineServer)
        Me.Controls.Add(Me.chkIntSec)
        Me.Controls.Add(Me.DBName)
        Me.Controls.Add(Me.txtPwd)
        Me.Controls.Add(Me.txtUserID)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.InstallDB)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SQLAnbindung"
        Me.Text = "Auf welchem SQL Server soll die Datenbank installiert werden?"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents InstallDB As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkIntSec As System.Windows.Forms.CheckBox
    Friend WithEvents txtPwd As System.Windows.Forms.TextBox
    Friend WithEvents txtUserID As System.Windows.Forms.TextBox
    Friend WithEvents MeineServer As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LogFilePfad As System.Windows.Forms.TextBox
    Friend WithEvents LogPath As System.Windows.Forms.Button
    Friend WithEvents Datenpfad As System.Windows.Forms.TextBox
    Friend WithEvents DataPath As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Sicherungpfad As System.Windows.Forms.TextBox
    Friend WithEvents BackupPath As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents MusterDB As System.Windows.Forms.CheckBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Fortschritt As System.Windows.Forms.ProgressBar
    Friend WithEvents Portnummer As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Meldung As System.Windows.Forms.Label
    Friend WithEvents T4 As System.Windows.Forms.TextBox
    Friend WithEvents T3 As System.Windows.Forms.TextBox
    Friend WithEvents T2 As System.Windows.Forms.TextBox
    Friend WithEvents T1 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents vKey As System.Windows.Forms.TextBox
    Friend WithEvents ServerVersion As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Abbruch As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents DBPasswort As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents DBPasswortWiederholung As System.Windows.Forms.TextBox
    Friend WithEvents DBName As System.Windows.Forms.TextBox
    Friend WithEvents DBBenutzer As System.Windows.Forms.TextBox
End Class
