<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Setup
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Setup))
    Me.Panel1 = New System.Windows.Forms.Panel()
    Me.Panel_sendenempfangen = New System.Windows.Forms.Panel()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.lbl_timeout = New System.Windows.Forms.Label()
    Me.Label5 = New System.Windows.Forms.Label()
    Me.PictureBox1 = New System.Windows.Forms.PictureBox()
    Me.PictureBox_Keyboard = New System.Windows.Forms.PictureBox()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.PictureBox_XX = New System.Windows.Forms.PictureBox()
    Me.lbl_Copyright = New System.Windows.Forms.Label()
    Me.lbl_Version = New System.Windows.Forms.Label()
    Me.ComboBox_timeout = New System.Windows.Forms.ComboBox()
    Me.CheckBox_Navigation = New System.Windows.Forms.CheckBox()
    Me.CheckBox_Handelskassenmodus = New System.Windows.Forms.CheckBox()
    Me.CheckBox_Ping = New System.Windows.Forms.CheckBox()
    Me.TextBox_Portnummer = New System.Windows.Forms.TextBox()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.TextBox_Servername = New System.Windows.Forms.TextBox()
    Me.lbl_Servername = New System.Windows.Forms.Label()
    Me.ComboBox_DeviceID = New System.Windows.Forms.ComboBox()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.btn_Test = New System.Windows.Forms.Button()
    Me.btn_beenden = New System.Windows.Forms.Button()
    Me.lbl_status = New System.Windows.Forms.Label()
    Me.CheckBox_Kommunikationsstatusfenster = New System.Windows.Forms.CheckBox()
    Me.Label6 = New System.Windows.Forms.Label()
    Me.Panel1.SuspendLayout()
    Me.Panel_sendenempfangen.SuspendLayout()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.PictureBox_Keyboard, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.PictureBox_XX, System.ComponentModel.ISupportInitialize).BeginInit()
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
    Me.Panel_sendenempfangen.Controls.Add(Me.Label4)
    Me.Panel_sendenempfangen.Controls.Add(Me.lbl_timeout)
    Me.Panel_sendenempfangen.Controls.Add(Me.Label5)
    Me.Panel_sendenempfangen.Controls.Add(Me.PictureBox1)
    Me.Panel_sendenempfangen.ForeColor = System.Drawing.Color.ForestGreen
    Me.Panel_sendenempfangen.Location = New System.Drawing.Point(620, 18)
    Me.Panel_sendenempfangen.Name = "Panel_sendenempfangen"
    Me.Panel_sendenempfangen.Size = New System.Drawing.Size(175, 73)
    Me.Panel_sendenempfangen.TabIndex = 116
    Me.Panel_sendenempfangen.Visible = False
    '
    'Label4
    '
    Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label4.ForeColor = System.Drawing.Color.ForestGreen
    Me.Label4.Location = New System.Drawing.Point(92, 28)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(65, 18)
    Me.Label4.TabIndex = 115
    Me.Label4.Text = "Timeout"
    Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
    'Label5
    '
    Me.Label5.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label5.ForeColor = System.Drawing.Color.ForestGreen
    Me.Label5.Location = New System.Drawing.Point(7, 7)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(163, 18)
    Me.Label5.TabIndex = 113
    Me.Label5.Text = "TCP Kommunikation"
    Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
    Me.PictureBox_Keyboard.TabIndex = 114
    Me.PictureBox_Keyboard.TabStop = False
    '
    'Label3
    '
    Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label3.Location = New System.Drawing.Point(1044, 46)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(206, 36)
    Me.Label3.TabIndex = 111
    Me.Label3.Text = "Setup"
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
    'ComboBox_timeout
    '
    Me.ComboBox_timeout.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ComboBox_timeout.Items.AddRange(New Object() {" ", " ", " ", "6000 ms", "7000 ms ", "8000 ms ", "9000 ms ", "10000 ms ", "11000 ms ", "12000 ms ", "13000 ms ", "14000 ms ", "15000 ms (empfohlen)"})
    Me.ComboBox_timeout.Location = New System.Drawing.Point(284, 336)
    Me.ComboBox_timeout.Name = "ComboBox_timeout"
    Me.ComboBox_timeout.Size = New System.Drawing.Size(300, 39)
    Me.ComboBox_timeout.TabIndex = 109
    '
    'CheckBox_Navigation
    '
    Me.CheckBox_Navigation.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.CheckBox_Navigation.Location = New System.Drawing.Point(51, 565)
    Me.CheckBox_Navigation.Name = "CheckBox_Navigation"
    Me.CheckBox_Navigation.Size = New System.Drawing.Size(496, 39)
    Me.CheckBox_Navigation.TabIndex = 107
    Me.CheckBox_Navigation.Text = "altern. Navigation"
    '
    'CheckBox_Handelskassenmodus
    '
    Me.CheckBox_Handelskassenmodus.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.CheckBox_Handelskassenmodus.Location = New System.Drawing.Point(51, 488)
    Me.CheckBox_Handelskassenmodus.Name = "CheckBox_Handelskassenmodus"
    Me.CheckBox_Handelskassenmodus.Size = New System.Drawing.Size(496, 47)
    Me.CheckBox_Handelskassenmodus.TabIndex = 106
    Me.CheckBox_Handelskassenmodus.Text = "Handelskassenmodus aktivieren"
    '
    'CheckBox_Ping
    '
    Me.CheckBox_Ping.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.CheckBox_Ping.Location = New System.Drawing.Point(51, 418)
    Me.CheckBox_Ping.Name = "CheckBox_Ping"
    Me.CheckBox_Ping.Size = New System.Drawing.Size(496, 42)
    Me.CheckBox_Ping.TabIndex = 105
    Me.CheckBox_Ping.Text = "jede Kommunikation 3x versuchen"
    '
    'TextBox_Portnummer
    '
    Me.TextBox_Portnummer.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.TextBox_Portnummer.Location = New System.Drawing.Point(500, 225)
    Me.TextBox_Portnummer.Name = "TextBox_Portnummer"
    Me.TextBox_Portnummer.Size = New System.Drawing.Size(84, 38)
    Me.TextBox_Portnummer.TabIndex = 104
    Me.TextBox_Portnummer.Text = "5555"
    '
    'Label1
    '
    Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label1.Location = New System.Drawing.Point(45, 283)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(206, 36)
    Me.Label1.TabIndex = 110
    Me.Label1.Text = "Device-ID:"
    '
    'TextBox_Servername
    '
    Me.TextBox_Servername.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.TextBox_Servername.Location = New System.Drawing.Point(284, 225)
    Me.TextBox_Servername.Name = "TextBox_Servername"
    Me.TextBox_Servername.Size = New System.Drawing.Size(210, 38)
    Me.TextBox_Servername.TabIndex = 103
    Me.TextBox_Servername.Text = "bonitserver"
    '
    'lbl_Servername
    '
    Me.lbl_Servername.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lbl_Servername.Location = New System.Drawing.Point(45, 228)
    Me.lbl_Servername.Name = "lbl_Servername"
    Me.lbl_Servername.Size = New System.Drawing.Size(206, 39)
    Me.lbl_Servername.TabIndex = 111
    Me.lbl_Servername.Text = "ServerIP/Port:"
    '
    'ComboBox_DeviceID
    '
    Me.ComboBox_DeviceID.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ComboBox_DeviceID.Items.AddRange(New Object() {"DEVICE01", "DEVICE02", "DEVICE03", "DEVICE04", "DEVICE05", "DEVICE06", "DEVICE07", "DEVICE08", "DEVICE09", "DEVICE10"})
    Me.ComboBox_DeviceID.Location = New System.Drawing.Point(284, 280)
    Me.ComboBox_DeviceID.Name = "ComboBox_DeviceID"
    Me.ComboBox_DeviceID.Size = New System.Drawing.Size(300, 39)
    Me.ComboBox_DeviceID.TabIndex = 102
    '
    'Label2
    '
    Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label2.Location = New System.Drawing.Point(45, 335)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(219, 40)
    Me.Label2.TabIndex = 112
    Me.Label2.Text = "TCP Timeout:"
    '
    'btn_Test
    '
    Me.btn_Test.BackColor = System.Drawing.Color.Yellow
    Me.btn_Test.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btn_Test.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btn_Test.Location = New System.Drawing.Point(827, 225)
    Me.btn_Test.Name = "btn_Test"
    Me.btn_Test.Size = New System.Drawing.Size(389, 124)
    Me.btn_Test.TabIndex = 114
    Me.btn_Test.Text = "Verbindung testen und speichern"
    Me.btn_Test.UseVisualStyleBackColor = False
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
    Me.btn_beenden.TabIndex = 113
    Me.btn_beenden.Text = "Zurück zum Hauptmenü"
    Me.btn_beenden.UseVisualStyleBackColor = False
    '
    'lbl_status
    '
    Me.lbl_status.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lbl_status.Location = New System.Drawing.Point(824, 354)
    Me.lbl_status.Name = "lbl_status"
    Me.lbl_status.Size = New System.Drawing.Size(392, 151)
    Me.lbl_status.TabIndex = 116
    Me.lbl_status.Text = "asdf"
    Me.lbl_status.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'CheckBox_Kommunikationsstatusfenster
    '
    Me.CheckBox_Kommunikationsstatusfenster.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.CheckBox_Kommunikationsstatusfenster.Location = New System.Drawing.Point(51, 632)
    Me.CheckBox_Kommunikationsstatusfenster.Name = "CheckBox_Kommunikationsstatusfenster"
    Me.CheckBox_Kommunikationsstatusfenster.Size = New System.Drawing.Size(496, 39)
    Me.CheckBox_Kommunikationsstatusfenster.TabIndex = 117
    Me.CheckBox_Kommunikationsstatusfenster.Text = "Kommunikationsstatusfenster zeigen"
    '
    'Label6
    '
    Me.Label6.ForeColor = System.Drawing.Color.Silver
    Me.Label6.Location = New System.Drawing.Point(284, 378)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(300, 20)
    Me.Label6.TabIndex = 118
    Me.Label6.Text = "15000 ms empfohlen für KassenSichV und RKSV!"
    '
    'frm_Setup
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.White
    Me.ClientSize = New System.Drawing.Size(1280, 800)
    Me.Controls.Add(Me.Label6)
    Me.Controls.Add(Me.CheckBox_Kommunikationsstatusfenster)
    Me.Controls.Add(Me.lbl_status)
    Me.Controls.Add(Me.btn_Test)
    Me.Controls.Add(Me.btn_beenden)
    Me.Controls.Add(Me.ComboBox_timeout)
    Me.Controls.Add(Me.CheckBox_Navigation)
    Me.Controls.Add(Me.CheckBox_Handelskassenmodus)
    Me.Controls.Add(Me.CheckBox_Ping)
    Me.Controls.Add(Me.TextBox_Portnummer)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.TextBox_Servername)
    Me.Controls.Add(Me.lbl_Servername)
    Me.Controls.Add(Me.ComboBox_DeviceID)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.Panel1)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Name = "frm_Setup"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "LanvoVex Setup"
    Me.Panel1.ResumeLayout(False)
    Me.Panel1.PerformLayout()
    Me.Panel_sendenempfangen.ResumeLayout(False)
    Me.Panel_sendenempfangen.PerformLayout()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.PictureBox_Keyboard, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.PictureBox_XX, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents Panel1 As System.Windows.Forms.Panel
  Friend WithEvents PictureBox_XX As System.Windows.Forms.PictureBox
  Friend WithEvents lbl_Copyright As System.Windows.Forms.Label
  Friend WithEvents lbl_Version As System.Windows.Forms.Label
  Friend WithEvents ComboBox_timeout As System.Windows.Forms.ComboBox
  Friend WithEvents CheckBox_Navigation As System.Windows.Forms.CheckBox
  Friend WithEvents CheckBox_Handelskassenmodus As System.Windows.Forms.CheckBox
  Friend WithEvents CheckBox_Ping As System.Windows.Forms.CheckBox
  Friend WithEvents TextBox_Portnummer As System.Windows.Forms.TextBox
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents TextBox_Servername As System.Windows.Forms.TextBox
  Friend WithEvents lbl_Servername As System.Windows.Forms.Label
  Friend WithEvents ComboBox_DeviceID As System.Windows.Forms.ComboBox
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents btn_Test As System.Windows.Forms.Button
  Friend WithEvents btn_beenden As System.Windows.Forms.Button
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents lbl_status As System.Windows.Forms.Label
  Friend WithEvents PictureBox_Keyboard As System.Windows.Forms.PictureBox
  Friend WithEvents CheckBox_Kommunikationsstatusfenster As System.Windows.Forms.CheckBox
  Friend WithEvents Panel_sendenempfangen As System.Windows.Forms.Panel
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents lbl_timeout As System.Windows.Forms.Label
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
  Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
