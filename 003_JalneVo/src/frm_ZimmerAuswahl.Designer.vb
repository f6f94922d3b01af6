<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_ZimmerAuswahl
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_ZimmerAuswahl))
        Me.btn_Abbruch = New System.Windows.Forms.Button()
        Me.btn_beenden = New System.Windows.Forms.Button()
        Me.ListBox_Zimmer = New System.Windows.Forms.ListBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel_sendenempfangen = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lbl_timeout = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PictureBox_XX = New System.Windows.Forms.PictureBox()
        Me.Panel1.SuspendLayout()
        Me.Panel_sendenempfangen.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_XX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_Abbruch
        '
        Me.btn_Abbruch.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn_Abbruch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Abbruch.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Abbruch.ForeColor = System.Drawing.Color.Black
        Me.btn_Abbruch.Location = New System.Drawing.Point(0, 1082)
        Me.btn_Abbruch.Name = "btn_Abbruch"
        Me.btn_Abbruch.Size = New System.Drawing.Size(720, 198)
        Me.btn_Abbruch.TabIndex = 99
        Me.btn_Abbruch.Text = "Abbruch"
        Me.btn_Abbruch.UseVisualStyleBackColor = False
        '
        'btn_beenden
        '
        Me.btn_beenden.BackColor = System.Drawing.Color.GreenYellow
        Me.btn_beenden.Enabled = False
        Me.btn_beenden.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_beenden.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_beenden.ForeColor = System.Drawing.Color.Black
        Me.btn_beenden.Location = New System.Drawing.Point(0, 885)
        Me.btn_beenden.Name = "btn_beenden"
        Me.btn_beenden.Size = New System.Drawing.Size(720, 198)
        Me.btn_beenden.TabIndex = 98
        Me.btn_beenden.Text = "Auf Zimmer"
        Me.btn_beenden.UseVisualStyleBackColor = False
        '
        'ListBox_Zimmer
        '
        Me.ListBox_Zimmer.BackColor = System.Drawing.Color.White
        Me.ListBox_Zimmer.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox_Zimmer.ItemHeight = 31
        Me.ListBox_Zimmer.Location = New System.Drawing.Point(7, 101)
        Me.ListBox_Zimmer.Name = "ListBox_Zimmer"
        Me.ListBox_Zimmer.Size = New System.Drawing.Size(707, 779)
        Me.ListBox_Zimmer.TabIndex = 100
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Panel_sendenempfangen)
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.PictureBox_XX)
        Me.Panel1.Location = New System.Drawing.Point(-1, -1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(724, 96)
        Me.Panel1.TabIndex = 119
        '
        'Panel_sendenempfangen
        '
        Me.Panel_sendenempfangen.BackColor = System.Drawing.Color.White
        Me.Panel_sendenempfangen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_sendenempfangen.Controls.Add(Me.Label3)
        Me.Panel_sendenempfangen.Controls.Add(Me.lbl_timeout)
        Me.Panel_sendenempfangen.Controls.Add(Me.Label4)
        Me.Panel_sendenempfangen.Controls.Add(Me.PictureBox1)
        Me.Panel_sendenempfangen.ForeColor = System.Drawing.Color.ForestGreen
        Me.Panel_sendenempfangen.Location = New System.Drawing.Point(522, 12)
        Me.Panel_sendenempfangen.Name = "Panel_sendenempfangen"
        Me.Panel_sendenempfangen.Size = New System.Drawing.Size(175, 73)
        Me.Panel_sendenempfangen.TabIndex = 115
        Me.Panel_sendenempfangen.Visible = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.ForestGreen
        Me.Label3.Location = New System.Drawing.Point(92, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 18)
        Me.Label3.TabIndex = 115
        Me.Label3.Text = "Timeout"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.ForestGreen
        Me.Label4.Location = New System.Drawing.Point(7, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(163, 18)
        Me.Label4.TabIndex = 113
        Me.Label4.Text = "TCP Kommunikation"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.White
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(856, 37)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(150, 45)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 113
        Me.PictureBox2.TabStop = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(1044, 46)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(206, 36)
        Me.Label5.TabIndex = 112
        Me.Label5.Text = "Startmenü"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PictureBox_XX
        '
        Me.PictureBox_XX.BackColor = System.Drawing.Color.White
        Me.PictureBox_XX.Image = CType(resources.GetObject("PictureBox_XX.Image"), System.Drawing.Image)
        Me.PictureBox_XX.Location = New System.Drawing.Point(22, 17)
        Me.PictureBox_XX.Name = "PictureBox_XX"
        Me.PictureBox_XX.Size = New System.Drawing.Size(300, 58)
        Me.PictureBox_XX.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox_XX.TabIndex = 81
        Me.PictureBox_XX.TabStop = False
        '
        'frm_ZimmerAuswahl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(720, 1280)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btn_Abbruch)
        Me.Controls.Add(Me.btn_beenden)
        Me.Controls.Add(Me.ListBox_Zimmer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_ZimmerAuswahl"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TorleVia FlexX Tablet Zimmerauswahl"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel_sendenempfangen.ResumeLayout(False)
        Me.Panel_sendenempfangen.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_XX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btn_Abbruch As System.Windows.Forms.Button
    Friend WithEvents btn_beenden As System.Windows.Forms.Button
    Friend WithEvents ListBox_Zimmer As System.Windows.Forms.ListBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox_XX As System.Windows.Forms.PictureBox
    Friend WithEvents Panel_sendenempfangen As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbl_timeout As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
