<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Einstellungen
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Einstellungen))
        Me.Panel_Grundeinstellungen = New System.Windows.Forms.Panel()
        Me.btn_beenden = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.pic_xXunten1 = New System.Windows.Forms.PictureBox()
        Me.Groupbox_Status = New System.Windows.Forms.GroupBox()
        Me.ComboBox_Stopbits = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ComboBox_Datenbits = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboBox_Paritaet = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox_baud = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox_com = New System.Windows.Forms.ComboBox()
        Me.lbl_datensaetze = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lbl_datenpfad = New System.Windows.Forms.Label()
        Me.btn_Datenpfad = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CheckBox_minimiert = New System.Windows.Forms.CheckBox()
        Me.ComboBox_Datenformat = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CheckBox_autostart = New System.Windows.Forms.CheckBox()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.checkbox_Kellnerbezogen = New System.Windows.Forms.CheckBox()
        Me.Panel_Grundeinstellungen.SuspendLayout()
        CType(Me.pic_xXunten1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Groupbox_Status.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel_Grundeinstellungen
        '
        Me.Panel_Grundeinstellungen.BackColor = System.Drawing.Color.White
        Me.Panel_Grundeinstellungen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Grundeinstellungen.Controls.Add(Me.btn_beenden)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.Label8)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.btn_Datenpfad)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.Label9)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.pic_xXunten1)
        Me.Panel_Grundeinstellungen.Location = New System.Drawing.Point(-1, 220)
        Me.Panel_Grundeinstellungen.Name = "Panel_Grundeinstellungen"
        Me.Panel_Grundeinstellungen.Size = New System.Drawing.Size(576, 82)
        Me.Panel_Grundeinstellungen.TabIndex = 115
        '
        'btn_beenden
        '
        Me.btn_beenden.Location = New System.Drawing.Point(437, 30)
        Me.btn_beenden.Name = "btn_beenden"
        Me.btn_beenden.Size = New System.Drawing.Size(122, 25)
        Me.btn_beenden.TabIndex = 13
        Me.btn_beenden.Text = "speichern && beenden"
        Me.btn_beenden.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(99, 42)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(170, 13)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Für Schankanlagen mit E-Protokoll"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(97, 17)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(142, 25)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "Einstellungen"
        '
        'pic_xXunten1
        '
        Me.pic_xXunten1.Image = My.Resources.Resources.xX_big
        Me.pic_xXunten1.Location = New System.Drawing.Point(9, 6)
        Me.pic_xXunten1.Name = "pic_xXunten1"
        Me.pic_xXunten1.Size = New System.Drawing.Size(84, 67)
        Me.pic_xXunten1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_xXunten1.TabIndex = 3
        Me.pic_xXunten1.TabStop = False
        '
        'Groupbox_Status
        '
        Me.Groupbox_Status.Controls.Add(Me.ComboBox_Stopbits)
        Me.Groupbox_Status.Controls.Add(Me.Label4)
        Me.Groupbox_Status.Controls.Add(Me.ComboBox_Datenbits)
        Me.Groupbox_Status.Controls.Add(Me.Label3)
        Me.Groupbox_Status.Controls.Add(Me.ComboBox_Paritaet)
        Me.Groupbox_Status.Controls.Add(Me.Label2)
        Me.Groupbox_Status.Controls.Add(Me.ComboBox_baud)
        Me.Groupbox_Status.Controls.Add(Me.Label1)
        Me.Groupbox_Status.Controls.Add(Me.ComboBox_com)
        Me.Groupbox_Status.Controls.Add(Me.lbl_datensaetze)
        Me.Groupbox_Status.Location = New System.Drawing.Point(12, 12)
        Me.Groupbox_Status.Name = "Groupbox_Status"
        Me.Groupbox_Status.Size = New System.Drawing.Size(236, 173)
        Me.Groupbox_Status.TabIndex = 117
        Me.Groupbox_Status.TabStop = False
        Me.Groupbox_Status.Text = "COM-Port Parameter"
        '
        'ComboBox_Stopbits
        '
        Me.ComboBox_Stopbits.FormattingEnabled = True
        Me.ComboBox_Stopbits.Items.AddRange(New Object() {"1", "2"})
        Me.ComboBox_Stopbits.Location = New System.Drawing.Point(99, 136)
        Me.ComboBox_Stopbits.Name = "ComboBox_Stopbits"
        Me.ComboBox_Stopbits.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox_Stopbits.TabIndex = 12
        Me.ComboBox_Stopbits.Text = "1"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 139)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Stopbits:"
        '
        'ComboBox_Datenbits
        '
        Me.ComboBox_Datenbits.FormattingEnabled = True
        Me.ComboBox_Datenbits.Items.AddRange(New Object() {"7", "8"})
        Me.ComboBox_Datenbits.Location = New System.Drawing.Point(99, 109)
        Me.ComboBox_Datenbits.Name = "ComboBox_Datenbits"
        Me.ComboBox_Datenbits.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox_Datenbits.TabIndex = 10
        Me.ComboBox_Datenbits.Text = "8"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 112)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Datenbits:"
        '
        'ComboBox_Paritaet
        '
        Me.ComboBox_Paritaet.FormattingEnabled = True
        Me.ComboBox_Paritaet.Items.AddRange(New Object() {"n", "1"})
        Me.ComboBox_Paritaet.Location = New System.Drawing.Point(99, 82)
        Me.ComboBox_Paritaet.Name = "ComboBox_Paritaet"
        Me.ComboBox_Paritaet.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox_Paritaet.TabIndex = 8
        Me.ComboBox_Paritaet.Text = "n"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 85)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Parität:"
        '
        'ComboBox_baud
        '
        Me.ComboBox_baud.FormattingEnabled = True
        Me.ComboBox_baud.Items.AddRange(New Object() {"1200", "2400", "4800", "9600", "19200", "38400", "57600", "115200"})
        Me.ComboBox_baud.Location = New System.Drawing.Point(99, 55)
        Me.ComboBox_baud.Name = "ComboBox_baud"
        Me.ComboBox_baud.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox_baud.TabIndex = 6
        Me.ComboBox_baud.Text = "2400"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Baudrate:"
        '
        'ComboBox_com
        '
        Me.ComboBox_com.FormattingEnabled = True
        Me.ComboBox_com.Location = New System.Drawing.Point(99, 28)
        Me.ComboBox_com.Name = "ComboBox_com"
        Me.ComboBox_com.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox_com.TabIndex = 4
        '
        'lbl_datensaetze
        '
        Me.lbl_datensaetze.AutoSize = True
        Me.lbl_datensaetze.Location = New System.Drawing.Point(16, 31)
        Me.lbl_datensaetze.Name = "lbl_datensaetze"
        Me.lbl_datensaetze.Size = New System.Drawing.Size(56, 13)
        Me.lbl_datensaetze.TabIndex = 3
        Me.lbl_datensaetze.Text = "COM-Port:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.checkbox_Kellnerbezogen)
        Me.GroupBox1.Controls.Add(Me.lbl_datenpfad)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.CheckBox_minimiert)
        Me.GroupBox1.Controls.Add(Me.ComboBox_Datenformat)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.CheckBox_autostart)
        Me.GroupBox1.Controls.Add(Me.TrackBar1)
        Me.GroupBox1.Location = New System.Drawing.Point(254, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(305, 173)
        Me.GroupBox1.TabIndex = 118
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "E-Protokoll und andere Parameter"
        '
        'lbl_datenpfad
        '
        Me.lbl_datenpfad.AutoSize = True
        Me.lbl_datenpfad.Location = New System.Drawing.Point(16, 117)
        Me.lbl_datenpfad.Name = "lbl_datenpfad"
        Me.lbl_datenpfad.Size = New System.Drawing.Size(83, 13)
        Me.lbl_datenpfad.TabIndex = 23
        Me.lbl_datenpfad.Text = "Datenpfad: xxxx"
        '
        'btn_Datenpfad
        '
        Me.btn_Datenpfad.Location = New System.Drawing.Point(341, 30)
        Me.btn_Datenpfad.Name = "btn_Datenpfad"
        Me.btn_Datenpfad.Size = New System.Drawing.Size(90, 25)
        Me.btn_Datenpfad.TabIndex = 22
        Me.btn_Datenpfad.Text = "Datenpfad"
        Me.btn_Datenpfad.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(16, 90)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 13)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "Intervall:"
        '
        'CheckBox_minimiert
        '
        Me.CheckBox_minimiert.AutoSize = True
        Me.CheckBox_minimiert.Location = New System.Drawing.Point(183, 27)
        Me.CheckBox_minimiert.Name = "CheckBox_minimiert"
        Me.CheckBox_minimiert.Size = New System.Drawing.Size(115, 17)
        Me.CheckBox_minimiert.TabIndex = 19
        Me.CheckBox_minimiert.Text = "minimiertes Fenster"
        Me.CheckBox_minimiert.UseVisualStyleBackColor = True
        '
        'ComboBox_Datenformat
        '
        Me.ComboBox_Datenformat.FormattingEnabled = True
        Me.ComboBox_Datenformat.Items.AddRange(New Object() {"Debit:", "KKAAAATTT", "KKAAAAMMMTTT", "KKAAAAMMM", "KKAAAAMMMTTT:HHMMDDMM", "KKAAAATTT:HHMMDDMM", "KKAAAAMMM:HHMMDDMM", "", "Kredit kellnerbezogen (autom.):", "QMMMMKKKAAAA ", "qMMMMKKKAAAA", "", "Kredit alle (autom.):", "KMMMMAAAA", "SMMMMAAAA"})
        Me.ComboBox_Datenformat.Location = New System.Drawing.Point(92, 60)
        Me.ComboBox_Datenformat.Name = "ComboBox_Datenformat"
        Me.ComboBox_Datenformat.Size = New System.Drawing.Size(196, 21)
        Me.ComboBox_Datenformat.TabIndex = 16
        Me.ComboBox_Datenformat.Text = "KKAAAATTT"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(16, 63)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(70, 13)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Debit Format:"
        '
        'CheckBox_autostart
        '
        Me.CheckBox_autostart.AutoSize = True
        Me.CheckBox_autostart.Location = New System.Drawing.Point(19, 27)
        Me.CheckBox_autostart.Name = "CheckBox_autostart"
        Me.CheckBox_autostart.Size = New System.Drawing.Size(149, 17)
        Me.CheckBox_autostart.TabIndex = 13
        Me.CheckBox_autostart.Text = "Übertragung sofort starten"
        Me.CheckBox_autostart.UseVisualStyleBackColor = True
        '
        'TrackBar1
        '
        Me.TrackBar1.Location = New System.Drawing.Point(90, 90)
        Me.TrackBar1.Maximum = 5000
        Me.TrackBar1.Minimum = 1000
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(198, 45)
        Me.TrackBar1.TabIndex = 20
        Me.TrackBar1.TickFrequency = 1000
        Me.TrackBar1.TickStyle = System.Windows.Forms.TickStyle.None
        Me.TrackBar1.Value = 5000
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Gray
        Me.Label6.Location = New System.Drawing.Point(12, 197)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(517, 13)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "* KK=Kellner / AAAA = Artikelnummer / MMM = Menge / TTT = Tischnummer / HHMMDDMM " & _
    "= TimeStamp"
        '
        'checkbox_Kellnerbezogen
        '
        Me.checkbox_Kellnerbezogen.AutoSize = True
        Me.checkbox_Kellnerbezogen.Location = New System.Drawing.Point(19, 140)
        Me.checkbox_Kellnerbezogen.Name = "checkbox_Kellnerbezogen"
        Me.checkbox_Kellnerbezogen.Size = New System.Drawing.Size(128, 17)
        Me.checkbox_Kellnerbezogen.TabIndex = 24
        Me.checkbox_Kellnerbezogen.Text = "Kredit kellnerbezogen"
        Me.checkbox_Kellnerbezogen.UseVisualStyleBackColor = True
        '
        'frm_Einstellungen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(571, 300)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel_Grundeinstellungen)
        Me.Controls.Add(Me.Groupbox_Status)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Einstellungen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "TorleVia FlexX E-Protokoll Einstellungen"
        Me.Panel_Grundeinstellungen.ResumeLayout(False)
        Me.Panel_Grundeinstellungen.PerformLayout()
        CType(Me.pic_xXunten1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Groupbox_Status.ResumeLayout(False)
        Me.Groupbox_Status.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout

End Sub
    Friend WithEvents Panel_Grundeinstellungen As System.Windows.Forms.Panel
    Friend WithEvents btn_beenden As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents pic_xXunten1 As System.Windows.Forms.PictureBox
    Friend WithEvents Groupbox_Status As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox_Stopbits As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Datenbits As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Paritaet As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_baud As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_com As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_datensaetze As System.Windows.Forms.Label
    Friend WithEvents CheckBox_autostart As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox_Datenformat As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CheckBox_minimiert As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents btn_Datenpfad As System.Windows.Forms.Button
    Friend WithEvents lbl_datenpfad As System.Windows.Forms.Label
    Friend WithEvents checkbox_Kellnerbezogen As System.Windows.Forms.CheckBox
End Class
