<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Manager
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Manager))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel_sendenempfangen = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lbl_timeout = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox_Keyboard = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureBox_XX = New System.Windows.Forms.PictureBox()
        Me.lbl_Copyright = New System.Windows.Forms.Label()
        Me.lbl_Version = New System.Windows.Forms.Label()
        Me.btn_beenden = New System.Windows.Forms.Button()
        Me.btn_Verbindungstest = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.btn_Entsperren = New System.Windows.Forms.Button()
        Me.lbl_status = New System.Windows.Forms.Label()
        Me.Label_maximal = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label_minimal = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Panel_aktuell = New System.Windows.Forms.Panel()
        Me.Panel_minimal = New System.Windows.Forms.Panel()
        Me.Label_aktuell = New System.Windows.Forms.Label()
        Me.Panel_Maximal = New System.Windows.Forms.Panel()
        Me.lbl_Ausgabe = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel_sendenempfangen.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_Keyboard, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_XX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel_aktuell.SuspendLayout()
        Me.Panel_minimal.SuspendLayout()
        Me.Panel_Maximal.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Panel_sendenempfangen)
        Me.Panel1.Controls.Add(Me.PictureBox_Keyboard)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.PictureBox_XX)
        Me.Panel1.Controls.Add(Me.lbl_Copyright)
        Me.Panel1.Controls.Add(Me.lbl_Version)
        Me.Panel1.Location = New System.Drawing.Point(-1, -1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1440, 126)
        Me.Panel1.TabIndex = 96
        '
        'Panel_sendenempfangen
        '
        Me.Panel_sendenempfangen.BackColor = System.Drawing.Color.White
        Me.Panel_sendenempfangen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_sendenempfangen.Controls.Add(Me.Label5)
        Me.Panel_sendenempfangen.Controls.Add(Me.lbl_timeout)
        Me.Panel_sendenempfangen.Controls.Add(Me.Label6)
        Me.Panel_sendenempfangen.Controls.Add(Me.PictureBox1)
        Me.Panel_sendenempfangen.ForeColor = System.Drawing.Color.ForestGreen
        Me.Panel_sendenempfangen.Location = New System.Drawing.Point(620, 18)
        Me.Panel_sendenempfangen.Name = "Panel_sendenempfangen"
        Me.Panel_sendenempfangen.Size = New System.Drawing.Size(175, 73)
        Me.Panel_sendenempfangen.TabIndex = 116
        Me.Panel_sendenempfangen.Visible = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.ForestGreen
        Me.Label5.Location = New System.Drawing.Point(92, 28)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 18)
        Me.Label5.TabIndex = 115
        Me.Label5.Text = "Timeout"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_timeout
        '
        Me.lbl_timeout.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_timeout.ForeColor = System.Drawing.Color.ForestGreen
        Me.lbl_timeout.Location = New System.Drawing.Point(92, 45)
        Me.lbl_timeout.Name = "lbl_timeout"
        Me.lbl_timeout.Size = New System.Drawing.Size(65, 18)
        Me.lbl_timeout.TabIndex = 114
        Me.lbl_timeout.Text = "15000 ms"
        Me.lbl_timeout.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.ForestGreen
        Me.Label6.Location = New System.Drawing.Point(7, 7)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(163, 18)
        Me.Label6.TabIndex = 113
        Me.Label6.Text = "TCP Kommunikation"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(36, 28)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(50, 35)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 82
        Me.PictureBox1.TabStop = False
        '
        'PictureBox_Keyboard
        '
        Me.PictureBox_Keyboard.BackColor = System.Drawing.Color.White
        Me.PictureBox_Keyboard.Image = CType(resources.GetObject("PictureBox_Keyboard.Image"), System.Drawing.Image)
        Me.PictureBox_Keyboard.Location = New System.Drawing.Point(856, 37)
        Me.PictureBox_Keyboard.Name = "PictureBox_Keyboard"
        Me.PictureBox_Keyboard.Size = New System.Drawing.Size(150, 45)
        Me.PictureBox_Keyboard.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox_Keyboard.TabIndex = 113
        Me.PictureBox_Keyboard.TabStop = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(1044, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(206, 36)
        Me.Label3.TabIndex = 112
        Me.Label3.Text = "Manager"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PictureBox_XX
        '
        Me.PictureBox_XX.BackColor = System.Drawing.Color.White
        Me.PictureBox_XX.Image = CType(resources.GetObject("PictureBox_XX.Image"), System.Drawing.Image)
        Me.PictureBox_XX.Location = New System.Drawing.Point(51, 33)
        Me.PictureBox_XX.Name = "PictureBox_XX"
        Me.PictureBox_XX.Size = New System.Drawing.Size(300, 58)
        Me.PictureBox_XX.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox_XX.TabIndex = 81
        Me.PictureBox_XX.TabStop = False
        '
        'lbl_Copyright
        '
        Me.lbl_Copyright.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_Copyright.ForeColor = System.Drawing.Color.Black
        Me.lbl_Copyright.Location = New System.Drawing.Point(357, 46)
        Me.lbl_Copyright.Name = "lbl_Copyright"
        Me.lbl_Copyright.Size = New System.Drawing.Size(237, 22)
        Me.lbl_Copyright.TabIndex = 80
        Me.lbl_Copyright.Text = "©2014 torlevia.at Software"
        '
        'lbl_Version
        '
        Me.lbl_Version.Location = New System.Drawing.Point(357, 71)
        Me.lbl_Version.Name = "lbl_Version"
        Me.lbl_Version.Size = New System.Drawing.Size(300, 20)
        Me.lbl_Version.TabIndex = 77
        Me.lbl_Version.Text = "Versionsnummer: 1.0.0.0."
        '
        'btn_beenden
        '
        Me.btn_beenden.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btn_beenden.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_beenden.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_beenden.ForeColor = System.Drawing.Color.Black
        Me.btn_beenden.Location = New System.Drawing.Point(827, 603)
        Me.btn_beenden.Name = "btn_beenden"
        Me.btn_beenden.Size = New System.Drawing.Size(389, 124)
        Me.btn_beenden.TabIndex = 114
        Me.btn_beenden.Text = "Zurück zum Hauptmenü"
        Me.btn_beenden.UseVisualStyleBackColor = False
        '
        'btn_Verbindungstest
        '
        Me.btn_Verbindungstest.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_Verbindungstest.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Verbindungstest.Location = New System.Drawing.Point(20, 6)
        Me.btn_Verbindungstest.Name = "btn_Verbindungstest"
        Me.btn_Verbindungstest.Size = New System.Drawing.Size(389, 124)
        Me.btn_Verbindungstest.TabIndex = 73
        Me.btn_Verbindungstest.Text = "Verbindungstest starten"
        Me.btn_Verbindungstest.UseVisualStyleBackColor = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(20, 246)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(389, 44)
        Me.ProgressBar1.TabIndex = 74
        Me.ProgressBar1.Visible = False
        '
        'btn_Entsperren
        '
        Me.btn_Entsperren.BackColor = System.Drawing.Color.Yellow
        Me.btn_Entsperren.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Entsperren.Location = New System.Drawing.Point(827, 173)
        Me.btn_Entsperren.Name = "btn_Entsperren"
        Me.btn_Entsperren.Size = New System.Drawing.Size(389, 124)
        Me.btn_Entsperren.TabIndex = 116
        Me.btn_Entsperren.Text = "Alle Tische entsperren"
        Me.btn_Entsperren.UseVisualStyleBackColor = False
        '
        'lbl_status
        '
        Me.lbl_status.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_status.Location = New System.Drawing.Point(20, 154)
        Me.lbl_status.Name = "lbl_status"
        Me.lbl_status.Size = New System.Drawing.Size(389, 77)
        Me.lbl_status.TabIndex = 75
        Me.lbl_status.Text = "Test: 4kb Blöcke werden übertragen"
        Me.lbl_status.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label_maximal
        '
        Me.Label_maximal.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_maximal.Location = New System.Drawing.Point(281, 471)
        Me.Label_maximal.Name = "Label_maximal"
        Me.Label_maximal.Size = New System.Drawing.Size(117, 37)
        Me.Label_maximal.TabIndex = 76
        Me.Label_maximal.Text = "0 ms"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(133, 30)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "maximal:"
        '
        'Label_minimal
        '
        Me.Label_minimal.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_minimal.Location = New System.Drawing.Point(281, 397)
        Me.Label_minimal.Name = "Label_minimal"
        Me.Label_minimal.Size = New System.Drawing.Size(128, 32)
        Me.Label_minimal.TabIndex = 78
        Me.Label_minimal.Text = "0 ms"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(3, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(133, 38)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "aktuell:"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(3, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(165, 32)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "minimal:"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.ListBox1)
        Me.Panel2.Controls.Add(Me.btn_Verbindungstest)
        Me.Panel2.Controls.Add(Me.ProgressBar1)
        Me.Panel2.Controls.Add(Me.lbl_status)
        Me.Panel2.Controls.Add(Me.Label_maximal)
        Me.Panel2.Controls.Add(Me.Panel_aktuell)
        Me.Panel2.Controls.Add(Me.Label_minimal)
        Me.Panel2.Controls.Add(Me.Panel_minimal)
        Me.Panel2.Controls.Add(Me.Label_aktuell)
        Me.Panel2.Controls.Add(Me.Panel_Maximal)
        Me.Panel2.Location = New System.Drawing.Point(51, 173)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(706, 554)
        Me.Panel2.TabIndex = 117
        '
        'ListBox1
        '
        Me.ListBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 24
        Me.ListBox1.Location = New System.Drawing.Point(435, 11)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(247, 508)
        Me.ListBox1.TabIndex = 82
        '
        'Panel_aktuell
        '
        Me.Panel_aktuell.BackColor = System.Drawing.Color.LawnGreen
        Me.Panel_aktuell.Controls.Add(Me.Label2)
        Me.Panel_aktuell.Location = New System.Drawing.Point(20, 311)
        Me.Panel_aktuell.Name = "Panel_aktuell"
        Me.Panel_aktuell.Size = New System.Drawing.Size(255, 58)
        Me.Panel_aktuell.TabIndex = 77
        '
        'Panel_minimal
        '
        Me.Panel_minimal.BackColor = System.Drawing.Color.LawnGreen
        Me.Panel_minimal.Controls.Add(Me.Label4)
        Me.Panel_minimal.Location = New System.Drawing.Point(20, 385)
        Me.Panel_minimal.Name = "Panel_minimal"
        Me.Panel_minimal.Size = New System.Drawing.Size(255, 56)
        Me.Panel_minimal.TabIndex = 79
        '
        'Label_aktuell
        '
        Me.Label_aktuell.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_aktuell.Location = New System.Drawing.Point(281, 321)
        Me.Label_aktuell.Name = "Label_aktuell"
        Me.Label_aktuell.Size = New System.Drawing.Size(128, 38)
        Me.Label_aktuell.TabIndex = 80
        Me.Label_aktuell.Text = "0 ms"
        '
        'Panel_Maximal
        '
        Me.Panel_Maximal.BackColor = System.Drawing.Color.LawnGreen
        Me.Panel_Maximal.Controls.Add(Me.Label1)
        Me.Panel_Maximal.Location = New System.Drawing.Point(20, 459)
        Me.Panel_Maximal.Name = "Panel_Maximal"
        Me.Panel_Maximal.Size = New System.Drawing.Size(255, 58)
        Me.Panel_Maximal.TabIndex = 81
        '
        'lbl_Ausgabe
        '
        Me.lbl_Ausgabe.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Ausgabe.Location = New System.Drawing.Point(827, 300)
        Me.lbl_Ausgabe.Name = "lbl_Ausgabe"
        Me.lbl_Ausgabe.Size = New System.Drawing.Size(389, 76)
        Me.lbl_Ausgabe.TabIndex = 119
        Me.lbl_Ausgabe.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frm_Manager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1280, 800)
        Me.Controls.Add(Me.lbl_Ausgabe)
        Me.Controls.Add(Me.btn_Entsperren)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.btn_beenden)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_Manager"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TorleVia FlexX Tablet Manager"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel_sendenempfangen.ResumeLayout(False)
        Me.Panel_sendenempfangen.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Keyboard, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_XX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel_aktuell.ResumeLayout(False)
        Me.Panel_minimal.ResumeLayout(False)
        Me.Panel_Maximal.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox_Keyboard As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PictureBox_XX As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_Copyright As System.Windows.Forms.Label
    Friend WithEvents lbl_Version As System.Windows.Forms.Label
    Friend WithEvents btn_beenden As System.Windows.Forms.Button
    Friend WithEvents btn_Verbindungstest As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents btn_Entsperren As System.Windows.Forms.Button
    Friend WithEvents lbl_status As System.Windows.Forms.Label
    Friend WithEvents Label_maximal As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label_minimal As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel_aktuell As System.Windows.Forms.Panel
    Friend WithEvents Panel_minimal As System.Windows.Forms.Panel
    Friend WithEvents Label_aktuell As System.Windows.Forms.Label
    Friend WithEvents Panel_Maximal As System.Windows.Forms.Panel
    Friend WithEvents lbl_Ausgabe As System.Windows.Forms.Label
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents Panel_sendenempfangen As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lbl_timeout As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
