<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Assistent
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Assistent))
        Me.txt_status = New System.Windows.Forms.TextBox()
        Me.btn_install = New System.Windows.Forms.Button()
        Me.btn_quit = New System.Windows.Forms.Button()
        Me.btn_next = New System.Windows.Forms.Button()
        Me.pb = New System.Windows.Forms.ProgressBar()
        Me.picbox = New System.Windows.Forms.PictureBox()
        CType(Me.picbox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txt_status
        '
        Me.txt_status.BackColor = System.Drawing.Color.White
        Me.txt_status.Location = New System.Drawing.Point(105, 166)
        Me.txt_status.Multiline = True
        Me.txt_status.Name = "txt_status"
        Me.txt_status.ReadOnly = True
        Me.txt_status.Size = New System.Drawing.Size(380, 127)
        Me.txt_status.TabIndex = 0
        '
        'btn_install
        '
        Me.btn_install.BackColor = System.Drawing.Color.White
        Me.btn_install.Location = New System.Drawing.Point(105, 130)
        Me.btn_install.Name = "btn_install"
        Me.btn_install.Size = New System.Drawing.Size(75, 23)
        Me.btn_install.TabIndex = 1
        Me.btn_install.Text = "Installieren"
        Me.btn_install.UseVisualStyleBackColor = False
        '
        'btn_quit
        '
        Me.btn_quit.BackColor = System.Drawing.Color.White
        Me.btn_quit.Location = New System.Drawing.Point(442, 305)
        Me.btn_quit.Name = "btn_quit"
        Me.btn_quit.Size = New System.Drawing.Size(75, 23)
        Me.btn_quit.TabIndex = 2
        Me.btn_quit.Text = "Schließen"
        Me.btn_quit.UseVisualStyleBackColor = False
        '
        'btn_next
        '
        Me.btn_next.BackColor = System.Drawing.Color.White
        Me.btn_next.Location = New System.Drawing.Point(346, 305)
        Me.btn_next.Name = "btn_next"
        Me.btn_next.Size = New System.Drawing.Size(75, 23)
        Me.btn_next.TabIndex = 3
        Me.btn_next.Text = "Weiter"
        Me.btn_next.UseVisualStyleBackColor = False
        '
        'pb
        '
        Me.pb.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.pb.Location = New System.Drawing.Point(105, 130)
        Me.pb.Name = "pb"
        Me.pb.Size = New System.Drawing.Size(380, 23)
        Me.pb.TabIndex = 4
        '
        'picbox
        '
        Me.picbox.BackColor = System.Drawing.Color.Transparent
        Me.picbox.Image = CType(resources.GetObject("picbox.Image"), System.Drawing.Image)
        Me.picbox.Location = New System.Drawing.Point(12, 11)
        Me.picbox.Name = "picbox"
        Me.picbox.Size = New System.Drawing.Size(512, 113)
        Me.picbox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picbox.TabIndex = 6
        Me.picbox.TabStop = False
        '
        'Assistent
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Honeydew
        Me.ClientSize = New System.Drawing.Size(536, 334)
        Me.Controls.Add(Me.picbox)
        Me.Controls.Add(Me.pb)
        Me.Controls.Add(Me.btn_next)
        Me.Controls.Add(Me.btn_quit)
        Me.Controls.Add(Me.btn_install)
        Me.Controls.Add(Me.txt_status)
        Me.Name = "Assistent"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.picbox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txt_status As System.Windows.Forms.TextBox
    Friend WithEvents btn_install As System.Windows.Forms.Button
    Friend WithEvents btn_quit As System.Windows.Forms.Button
    Friend WithEvents btn_next As System.Windows.Forms.Button
    Friend WithEvents pb As System.Windows.Forms.ProgressBar
    Friend WithEvents picbox As System.Windows.Forms.PictureBox

End Class
