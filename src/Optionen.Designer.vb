<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Optionen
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Optionen))
        Me.rb_normal = New System.Windows.Forms.RadioButton()
        Me.rb_level1 = New System.Windows.Forms.RadioButton()
        Me.rb_level2 = New System.Windows.Forms.RadioButton()
        Me.btn_next = New System.Windows.Forms.Button()
        Me.btn_exit = New System.Windows.Forms.Button()
        Me.gb_install = New System.Windows.Forms.GroupBox()
        Me.tb_install = New System.Windows.Forms.TextBox()
        Me.picbox = New System.Windows.Forms.PictureBox()
        Me.btn_back = New System.Windows.Forms.Button()
        Me.gb_install.SuspendLayout()
        CType(Me.picbox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'rb_normal
        '
        Me.rb_normal.AutoSize = True
        Me.rb_normal.Location = New System.Drawing.Point(13, 13)
        Me.rb_normal.Name = "rb_normal"
        Me.rb_normal.Size = New System.Drawing.Size(225, 17)
        Me.rb_normal.TabIndex = 0
        Me.rb_normal.TabStop = True
        Me.rb_normal.Text = "Vollständige Installation auf dem Benutzerprofil."
        Me.rb_normal.UseVisualStyleBackColor = True
        '
        'rb_level1
        '
        Me.rb_level1.AutoSize = True
        Me.rb_level1.Location = New System.Drawing.Point(13, 37)
        Me.rb_level1.Name = "rb_level1"
        Me.rb_level1.Size = New System.Drawing.Size(182, 17)
        Me.rb_level1.TabIndex = 1
        Me.rb_level1.TabStop = True
        Me.rb_level1.Text = "Setup zum Erstellen von Updates."
        Me.rb_level1.UseVisualStyleBackColor = True
        '
        'rb_level2
        '
        Me.rb_level2.AutoSize = True
        Me.rb_level2.Location = New System.Drawing.Point(13, 60)
        Me.rb_level2.Name = "rb_level2"
        Me.rb_level2.Size = New System.Drawing.Size(229, 17)
        Me.rb_level2.TabIndex = 2
        Me.rb_level2.TabStop = True
        Me.rb_level2.Text = "Setup zum installieren von Updates via Web."
        Me.rb_level2.UseVisualStyleBackColor = True
        '
        'btn_next
        '
        Me.btn_next.BackColor = System.Drawing.Color.White
        Me.btn_next.Location = New System.Drawing.Point(353, 292)
        Me.btn_next.Name = "btn_next"
        Me.btn_next.Size = New System.Drawing.Size(75, 23)
        Me.btn_next.TabIndex = 4
        Me.btn_next.Text = "Weiter"
        Me.btn_next.UseVisualStyleBackColor = False
        '
        'btn_exit
        '
        Me.btn_exit.BackColor = System.Drawing.Color.White
        Me.btn_exit.Location = New System.Drawing.Point(434, 292)
        Me.btn_exit.Name = "btn_exit"
        Me.btn_exit.Size = New System.Drawing.Size(75, 23)
        Me.btn_exit.TabIndex = 5
        Me.btn_exit.Text = "Schließen"
        Me.btn_exit.UseVisualStyleBackColor = False
        '
        'gb_install
        '
        Me.gb_install.Controls.Add(Me.tb_install)
        Me.gb_install.Location = New System.Drawing.Point(12, 83)
        Me.gb_install.Name = "gb_install"
        Me.gb_install.Size = New System.Drawing.Size(497, 203)
        Me.gb_install.TabIndex = 6
        Me.gb_install.TabStop = False
        Me.gb_install.Text = "Installations-Optionen"
        '
        'tb_install
        '
        Me.tb_install.BackColor = System.Drawing.Color.White
        Me.tb_install.Enabled = False
        Me.tb_install.Location = New System.Drawing.Point(13, 20)
        Me.tb_install.Multiline = True
        Me.tb_install.Name = "tb_install"
        Me.tb_install.Size = New System.Drawing.Size(470, 177)
        Me.tb_install.TabIndex = 0
        '
        'picbox
        '
        Me.picbox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picbox.BackColor = System.Drawing.Color.Transparent
        Me.picbox.Image = CType(resources.GetObject("picbox.Image"), System.Drawing.Image)
        Me.picbox.Location = New System.Drawing.Point(12, 0)
        Me.picbox.Name = "picbox"
        Me.picbox.Size = New System.Drawing.Size(512, 77)
        Me.picbox.TabIndex = 8
        Me.picbox.TabStop = False
        '
        'btn_back
        '
        Me.btn_back.BackColor = System.Drawing.Color.White
        Me.btn_back.Location = New System.Drawing.Point(272, 292)
        Me.btn_back.Name = "btn_back"
        Me.btn_back.Size = New System.Drawing.Size(75, 23)
        Me.btn_back.TabIndex = 10
        Me.btn_back.Text = "Zurück"
        Me.btn_back.UseVisualStyleBackColor = False
        '
        'Optionen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Honeydew
        Me.ClientSize = New System.Drawing.Size(538, 323)
        Me.Controls.Add(Me.btn_back)
        Me.Controls.Add(Me.picbox)
        Me.Controls.Add(Me.gb_install)
        Me.Controls.Add(Me.btn_exit)
        Me.Controls.Add(Me.btn_next)
        Me.Controls.Add(Me.rb_level2)
        Me.Controls.Add(Me.rb_level1)
        Me.Controls.Add(Me.rb_normal)
        Me.Name = "Optionen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.gb_install.ResumeLayout(False)
        Me.gb_install.PerformLayout()
        CType(Me.picbox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rb_normal As System.Windows.Forms.RadioButton
    Friend WithEvents rb_level1 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_level2 As System.Windows.Forms.RadioButton
    Friend WithEvents btn_next As System.Windows.Forms.Button
    Friend WithEvents btn_exit As System.Windows.Forms.Button
    Friend WithEvents gb_install As System.Windows.Forms.GroupBox
    Friend WithEvents tb_install As System.Windows.Forms.TextBox
    Friend WithEvents picbox As System.Windows.Forms.PictureBox
    Friend WithEvents btn_back As System.Windows.Forms.Button

End Class
