<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Setup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Setup))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Willkommen = New System.Windows.Forms.Label()
        Me.Starttext = New System.Windows.Forms.Label()
        Me.KPPAT_Installation = New System.Windows.Forms.Button()
        Me.AccessRuntime = New System.Windows.Forms.Button()
        Me.OfficePfad = New System.Windows.Forms.TextBox()
        Me.Abbrechen = New System.Windows.Forms.Button()
        Me.KPPDB = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Deinstallieren = New System.Windows.Forms.Button()
        Me.Deinstallieren_Label = New System.Windows.Forms.Label()
        Me.LocalServers = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NativeClient11 = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.LocalServerVersions = New System.Windows.Forms.ComboBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.InitialImage = CType(resources.GetObject("PictureBox1.InitialImage"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(636, 25)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(266, 103)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'Willkommen
        '
        Me.Willkommen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Willkommen.Location = New System.Drawing.Point(14, 70)
        Me.Willkommen.Name = "Willkommen"
        Me.Willkommen.Size = New System.Drawing.Size(557, 17)
        Me.Willkommen.TabIndex = 2
        Me.Willkommen.Text = "Willkommen bei der Installation des WELBEREX Auswahltools Version 5.02 (Lokale Install" &
    "ation)"
        '
        'Starttext
        '
        Me.Starttext.AutoSize = True
        Me.Starttext.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Starttext.Location = New System.Drawing.Point(14, 134)
        Me.Starttext.Name = "Starttext"
        Me.Starttext.Size = New System.Drawing.Size(324, 17)
        Me.Starttext.TabIndex = 3
        Me.Starttext.Text = "Folgende Komponenten können installiert werden:"
        '
        'KPPAT_Installation
        '
        Me.KPPAT_Installation.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KPPAT_Installation.Location = New System.Drawing.Point(17, 450)
        Me.KPPAT_Installation.Name = "KPPAT_Installation"
        Me.KPPAT_Installation.Size = New System.Drawing.Size(301, 30)
        Me.KPPAT_Installation.TabIndex = 5
        Me.KPPAT_Installation.Text = "WELBEREX Auswahltool &Version 5.02"
        Me.KPPAT_Installation.UseVisualStyleBackColor = True
        '
        'AccessRuntime
        '
        Me.AccessRuntime.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AccessRuntime.Location = New System.Drawing.Point(17, 409)
        Me.AccessRuntime.Name = "AccessRuntime"
        Me.AccessRuntime.Size = New System.Drawing.Size(301, 30)
        Me.AccessRuntime.TabIndex = 4
        Me.AccessRuntime.Text = "&Access 2010 Runtime"
        Me.AccessRuntime.UseVisualStyleBackColor = True
        '
        'OfficePfad
        '
        Me.OfficePfad.AcceptsReturn = True
        Me.OfficePfad.AcceptsTab = True
        Me.OfficePfad.BackColor = System.Drawing.SystemColors.HighlightText
        Me.OfficePfad.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OfficePfad.ForeColor = System.Drawing.Color.Black
        Me.OfficePfad.Location = New System.Drawing.Point(17, 154)
        Me.OfficePfad.MaximumSize = New System.Drawing.Size(1800, 300)
        Me.OfficePfad.MinimumSize = New System.Drawing.Size(776, 60)
        Me.OfficePfad.Multiline = True
        Me.OfficePfad.Name = "OfficePfad"
        Me.OfficePfad.ReadOnly = True
        Me.OfficePfad.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.OfficePfad.Size = New System.Drawing.Size(885, 150)
        Me.OfficePfad.TabIndex = 10
        Me.OfficePfad.TabStop = False
        '
        'Abbrechen
        '
        Me.Abbrechen.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Abbrechen.Location = New System.Drawing.Point(782, 570)
        Me.Abbrechen.Name = "Abbrechen"
        Me.Abbrechen.Size = New System.Drawing.Size(120, 30)
        Me.Abbrechen.TabIndex = 8
        Me.Abbrechen.Text = "A&bbruch"
        Me.Abbrechen.UseVisualStyleBackColor = True
        '
        'KPPDB
        '
        Me.KPPDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KPPDB.Location = New System.Drawing.Point(17, 491)
        Me.KPPDB.Name = "KPPDB"
        Me.KPPDB.Size = New System.Drawing.Size(301, 30)
        Me.KPPDB.TabIndex = 6
        Me.KPPDB.Text = "K&PP Datenbank erstellen"
        Me.KPPDB.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(327, 409)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(542, 19)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "2. Falls auf dem Rechner, auf dem die Anwendung ausgeführt werden soll, kein Acce" &
    "ss 2010 oder höher"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(342, 426)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(542, 17)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "vorhanden ist, installieren Sie bitte die Runtime-Umgebung."
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(327, 457)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(390, 15)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "3. Installieren Sie anschließend die Anwendung (zwingend notwendig)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(327, 498)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(579, 15)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "4. Installieren Sie abschließend die Datenbank auf dem ausgewählten SQL-Server (z" &
    "wingend notwendig)"
        '
        'Deinstallieren
        '
        Me.Deinstallieren.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Deinstallieren.Location = New System.Drawing.Point(17, 570)
        Me.Deinstallieren.Name = "Deinstallieren"
        Me.Deinstallieren.Size = New System.Drawing.Size(301, 30)
        Me.Deinstallieren.TabIndex = 7
        Me.Deinstallieren.Text = "&Deinstallieren"
        Me.Deinstallieren.UseVisualStyleBackColor = True
        '
        'Deinstallieren_Label
        '
        Me.Deinstallieren_Label.AutoSize = True
        Me.Deinstallieren_Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Deinstallieren_Label.Location = New System.Drawing.Point(327, 577)
        Me.Deinstallieren_Label.Name = "Deinstallieren_Label"
        Me.Deinstallieren_Label.Size = New System.Drawing.Size(315, 15)
        Me.Deinstallieren_Label.TabIndex = 18
        Me.Deinstallieren_Label.Text = "Entfernen Sie die lokale Installation von diesem Rechner"
        '
        'LocalServers
        '
        Me.LocalServers.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.LocalServers.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LocalServers.FormattingEnabled = True
        Me.LocalServers.Location = New System.Drawing.Point(17, 104)
        Me.LocalServers.Name = "LocalServers"
        Me.LocalServers.Size = New System.Drawing.Size(565, 24)
        Me.LocalServers.TabIndex = 21
        Me.LocalServers.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(342, 383)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(251, 15)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "vorhanden ist, muss er jetzt installiert werden"
        '
        'NativeClient11
        '
        Me.NativeClient11.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NativeClient11.Location = New System.Drawing.Point(17, 368)
        Me.NativeClient11.Name = "NativeClient11"
        Me.NativeClient11.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.NativeClient11.Size = New System.Drawing.Size(301, 30)
        Me.NativeClient11.TabIndex = 3
        Me.NativeClient11.Text = "Native &Client für SQL Server 2012 und höher "
        Me.NativeClient11.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(327, 368)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(510, 15)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "1. Falls auf dem Rechner, auf dem die Anwendung ausgeführt werden soll, kein Nativ" &
    "e Client"
        '
        'LocalServerVersions
        '
        Me.LocalServerVersions.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.LocalServerVersions.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LocalServerVersions.FormattingEnabled = True
        Me.LocalServerVersions.Location = New System.Drawing.Point(17, 25)
        Me.LocalServerVersions.Name = "LocalServerVersions"
        Me.LocalServerVersions.Size = New System.Drawing.Size(565, 24)
        Me.LocalServerVersions.TabIndex = 25
        Me.LocalServerVersions.Visible = False
        '
        'Setup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(927, 628)
        Me.ControlBox = False
        Me.Controls.Add(Me.LocalServerVersions)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.NativeClient11)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.LocalServers)
        Me.Controls.Add(Me.Deinstallieren_Label)
        Me.Controls.Add(Me.Deinstallieren)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.KPPDB)
        Me.Controls.Add(Me.OfficePfad)
        Me.Controls.Add(Me.AccessRuntime)
        Me.Controls.Add(Me.KPPAT_Installation)
        Me.Controls.Add(Me.Abbrechen)
        Me.Controls.Add(Me.Starttext)
        Me.Controls.Add(Me.Willkommen)
        Me.Controls.Add(Me.PictureBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Setup"
        Me.Text = "Setup WELBEREX AT 5.02 (Lokale Installation)"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Willkommen As Label
    Friend WithEvents Starttext As Label
    Friend WithEvents KPPAT_Installation As Button
    Friend WithEvents AccessRuntime As Button
    Friend WithEvents OfficePfad As TextBox
    Friend WithEvents Abbrechen As Button
    Friend WithEvents KPPDB As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Deinstallieren As Button
    Friend WithEvents Deinstallieren_Label As Label
    Friend WithEvents LocalServers As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents NativeClient11 As Button
    Friend WithEvents Label9 As Label
    Friend WithEvents LocalServerVersions As ComboBox
End Class
