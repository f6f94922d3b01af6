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
        Me.ComboBox_Stopbits = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ComboBox_Datenbits = New System.Windows.Forms.ComboBox()
        Me.RadioButton_debit = New System.Windows.Forms.RadioButton()
        Me.ComboBox_Datenformat = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboBox_Paritaet = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox_baud = New System.Windows.Forms.ComboBox()
        Me.RadioButton_kredit = New System.Windows.Forms.RadioButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CheckBox_autostart = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox_com = New System.Windows.Forms.ComboBox()
        Me.lbl_datensaetze = New System.Windows.Forms.Label()
        Me.Groupbox_Status = New System.Windows.Forms.GroupBox()
        Me.btn_beenden = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Panel_Grundeinstellungen = New System.Windows.Forms.Panel()
        Me.pic_xXunten1 = New System.Windows.Forms.PictureBox()
        Me.LN1 = New System.Windows.Forms.TextBox()
        Me.LA1 = New System.Windows.Forms.TextBox()
        Me.RA1 = New System.Windows.Forms.TextBox()
        Me.RN1 = New System.Windows.Forms.TextBox()
        Me.LA2 = New System.Windows.Forms.TextBox()
        Me.LN2 = New System.Windows.Forms.TextBox()
        Me.LA3 = New System.Windows.Forms.TextBox()
        Me.LN3 = New System.Windows.Forms.TextBox()
        Me.LA4 = New System.Windows.Forms.TextBox()
        Me.LN4 = New System.Windows.Forms.TextBox()
        Me.LA5 = New System.Windows.Forms.TextBox()
        Me.LN5 = New System.Windows.Forms.TextBox()
        Me.LA6 = New System.Windows.Forms.TextBox()
        Me.LN6 = New System.Windows.Forms.TextBox()
        Me.RA2 = New System.Windows.Forms.TextBox()
        Me.RN2 = New System.Windows.Forms.TextBox()
        Me.RA3 = New System.Windows.Forms.TextBox()
        Me.RN3 = New System.Windows.Forms.TextBox()
        Me.RA4 = New System.Windows.Forms.TextBox()
        Me.RN4 = New System.Windows.Forms.TextBox()
        Me.RA5 = New System.Windows.Forms.TextBox()
        Me.RN5 = New System.Windows.Forms.TextBox()
        Me.RA6 = New System.Windows.Forms.TextBox()
        Me.RN6 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Groupbox_Status.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel_Grundeinstellungen.SuspendLayout()
        CType(Me.pic_xXunten1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.ComboBox_Datenbits.Items.AddRange(New Object() {"4", "8"})
        Me.ComboBox_Datenbits.Location = New System.Drawing.Point(99, 109)
        Me.ComboBox_Datenbits.Name = "ComboBox_Datenbits"
        Me.ComboBox_Datenbits.Size = New System.Drawing.Size(121, 21)
        Me.ComboBox_Datenbits.TabIndex = 10
        Me.ComboBox_Datenbits.Text = "8"
        '
        'RadioButton_debit
        '
        Me.RadioButton_debit.AutoSize = True
        Me.RadioButton_debit.Location = New System.Drawing.Point(19, 102)
        Me.RadioButton_debit.Name = "RadioButton_debit"
        Me.RadioButton_debit.Size = New System.Drawing.Size(57, 17)
        Me.RadioButton_debit.TabIndex = 17
        Me.RadioButton_debit.TabStop = True
        Me.RadioButton_debit.Text = "DEBIT"
        Me.RadioButton_debit.UseVisualStyleBackColor = True
        '
        'ComboBox_Datenformat
        '
        Me.ComboBox_Datenformat.FormattingEnabled = True
        Me.ComboBox_Datenformat.Items.AddRange(New Object() {"Debit:", "KKAAAATTT", "KKAAAAMMMTTT", "KKAAAAMMM", "KKAAAAMMMTTT:HHMMDDMM", "KKAAAATTT:HHMMDDMM", "KKAAAAMMM:HHMMDDMM", "", "Kredit kellnerbezogen (autom.):", "QMMMMKKKAAAA ", "qMMMMKKKAAAA", "", "Kredit alle (autom.):", "KMMMMAAAA"})
        Me.ComboBox_Datenformat.Location = New System.Drawing.Point(92, 60)
        Me.ComboBox_Datenformat.Name = "ComboBox_Datenformat"
        Me.ComboBox_Datenformat.Size = New System.Drawing.Size(196, 21)
        Me.ComboBox_Datenformat.TabIndex = 16
        Me.ComboBox_Datenformat.Text = "KKAAAATTT"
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
        'RadioButton_kredit
        '
        Me.RadioButton_kredit.AutoSize = True
        Me.RadioButton_kredit.Location = New System.Drawing.Point(19, 131)
        Me.RadioButton_kredit.Name = "RadioButton_kredit"
        Me.RadioButton_kredit.Size = New System.Drawing.Size(65, 17)
        Me.RadioButton_kredit.TabIndex = 18
        Me.RadioButton_kredit.TabStop = True
        Me.RadioButton_kredit.Text = "KREDIT"
        Me.RadioButton_kredit.UseVisualStyleBackColor = True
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
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Gray
        Me.Label6.Location = New System.Drawing.Point(12, 197)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(517, 13)
        Me.Label6.TabIndex = 119
        Me.Label6.Text = "* KK=Kellner / AAAA = Artikelnummer / MMM = Menge / TTT = Tischnummer / HHMMDDMM " & _
    "= TimeStamp"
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
        Me.Groupbox_Status.TabIndex = 121
        Me.Groupbox_Status.TabStop = False
        Me.Groupbox_Status.Text = "COM-Port Parameter"
        '
        'btn_beenden
        '
        Me.btn_beenden.Location = New System.Drawing.Point(764, 30)
        Me.btn_beenden.Name = "btn_beenden"
        Me.btn_beenden.Size = New System.Drawing.Size(165, 25)
        Me.btn_beenden.TabIndex = 13
        Me.btn_beenden.Text = "speichern"
        Me.btn_beenden.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(99, 42)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(253, 13)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Für Schankanlagen mit E-Protokoll im DEBIT Modus"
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
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.RadioButton_kredit)
        Me.GroupBox1.Controls.Add(Me.RadioButton_debit)
        Me.GroupBox1.Controls.Add(Me.ComboBox_Datenformat)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.CheckBox_autostart)
        Me.GroupBox1.Location = New System.Drawing.Point(254, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(305, 173)
        Me.GroupBox1.TabIndex = 122
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "E-Protokoll und andere Parameter"
        '
        'Panel_Grundeinstellungen
        '
        Me.Panel_Grundeinstellungen.BackColor = System.Drawing.Color.White
        Me.Panel_Grundeinstellungen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Grundeinstellungen.Controls.Add(Me.btn_beenden)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.Label8)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.Label9)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.pic_xXunten1)
        Me.Panel_Grundeinstellungen.Location = New System.Drawing.Point(-1, 220)
        Me.Panel_Grundeinstellungen.Name = "Panel_Grundeinstellungen"
        Me.Panel_Grundeinstellungen.Size = New System.Drawing.Size(974, 82)
        Me.Panel_Grundeinstellungen.TabIndex = 120
        '
        'pic_xXunten1
        '
        Me.pic_xXunten1.Image = Global.PellaLor.My.Resources.Resources.xX_big
        Me.pic_xXunten1.Location = New System.Drawing.Point(9, 6)
        Me.pic_xXunten1.Name = "pic_xXunten1"
        Me.pic_xXunten1.Size = New System.Drawing.Size(84, 67)
        Me.pic_xXunten1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_xXunten1.TabIndex = 3
        Me.pic_xXunten1.TabStop = False
        '
        'LN1
        '
        Me.LN1.Location = New System.Drawing.Point(574, 36)
        Me.LN1.MaxLength = 4
        Me.LN1.Name = "LN1"
        Me.LN1.Size = New System.Drawing.Size(58, 20)
        Me.LN1.TabIndex = 123
        '
        'LA1
        '
        Me.LA1.Location = New System.Drawing.Point(638, 36)
        Me.LA1.MaxLength = 25
        Me.LA1.Name = "LA1"
        Me.LA1.Size = New System.Drawing.Size(120, 20)
        Me.LA1.TabIndex = 124
        '
        'RA1
        '
        Me.RA1.Location = New System.Drawing.Point(828, 36)
        Me.RA1.MaxLength = 25
        Me.RA1.Name = "RA1"
        Me.RA1.Size = New System.Drawing.Size(120, 20)
        Me.RA1.TabIndex = 126
        '
        'RN1
        '
        Me.RN1.Location = New System.Drawing.Point(764, 36)
        Me.RN1.MaxLength = 4
        Me.RN1.Name = "RN1"
        Me.RN1.Size = New System.Drawing.Size(58, 20)
        Me.RN1.TabIndex = 125
        '
        'LA2
        '
        Me.LA2.Location = New System.Drawing.Point(638, 62)
        Me.LA2.MaxLength = 25
        Me.LA2.Name = "LA2"
        Me.LA2.Size = New System.Drawing.Size(120, 20)
        Me.LA2.TabIndex = 128
        '
        'LN2
        '
        Me.LN2.Location = New System.Drawing.Point(574, 62)
        Me.LN2.MaxLength = 4
        Me.LN2.Name = "LN2"
        Me.LN2.Size = New System.Drawing.Size(58, 20)
        Me.LN2.TabIndex = 127
        '
        'LA3
        '
        Me.LA3.Location = New System.Drawing.Point(638, 88)
        Me.LA3.MaxLength = 25
        Me.LA3.Name = "LA3"
        Me.LA3.Size = New System.Drawing.Size(120, 20)
        Me.LA3.TabIndex = 130
        '
        'LN3
        '
        Me.LN3.Location = New System.Drawing.Point(574, 88)
        Me.LN3.MaxLength = 4
        Me.LN3.Name = "LN3"
        Me.LN3.Size = New System.Drawing.Size(58, 20)
        Me.LN3.TabIndex = 129
        '
        'LA4
        '
        Me.LA4.Location = New System.Drawing.Point(638, 114)
        Me.LA4.MaxLength = 25
        Me.LA4.Name = "LA4"
        Me.LA4.Size = New System.Drawing.Size(120, 20)
        Me.LA4.TabIndex = 132
        '
        'LN4
        '
        Me.LN4.Location = New System.Drawing.Point(574, 114)
        Me.LN4.MaxLength = 4
        Me.LN4.Name = "LN4"
        Me.LN4.Size = New System.Drawing.Size(58, 20)
        Me.LN4.TabIndex = 131
        '
        'LA5
        '
        Me.LA5.Location = New System.Drawing.Point(638, 140)
        Me.LA5.MaxLength = 25
        Me.LA5.Name = "LA5"
        Me.LA5.Size = New System.Drawing.Size(120, 20)
        Me.LA5.TabIndex = 134
        '
        'LN5
        '
        Me.LN5.Location = New System.Drawing.Point(574, 140)
        Me.LN5.MaxLength = 4
        Me.LN5.Name = "LN5"
        Me.LN5.Size = New System.Drawing.Size(58, 20)
        Me.LN5.TabIndex = 133
        '
        'LA6
        '
        Me.LA6.Location = New System.Drawing.Point(638, 166)
        Me.LA6.MaxLength = 25
        Me.LA6.Name = "LA6"
        Me.LA6.Size = New System.Drawing.Size(120, 20)
        Me.LA6.TabIndex = 136
        '
        'LN6
        '
        Me.LN6.Location = New System.Drawing.Point(574, 166)
        Me.LN6.MaxLength = 4
        Me.LN6.Name = "LN6"
        Me.LN6.Size = New System.Drawing.Size(58, 20)
        Me.LN6.TabIndex = 135
        '
        'RA2
        '
        Me.RA2.Location = New System.Drawing.Point(828, 62)
        Me.RA2.MaxLength = 25
        Me.RA2.Name = "RA2"
        Me.RA2.Size = New System.Drawing.Size(120, 20)
        Me.RA2.TabIndex = 138
        '
        'RN2
        '
        Me.RN2.Location = New System.Drawing.Point(764, 62)
        Me.RN2.MaxLength = 4
        Me.RN2.Name = "RN2"
        Me.RN2.Size = New System.Drawing.Size(58, 20)
        Me.RN2.TabIndex = 137
        '
        'RA3
        '
        Me.RA3.Location = New System.Drawing.Point(828, 88)
        Me.RA3.MaxLength = 25
        Me.RA3.Name = "RA3"
        Me.RA3.Size = New System.Drawing.Size(120, 20)
        Me.RA3.TabIndex = 140
        '
        'RN3
        '
        Me.RN3.Location = New System.Drawing.Point(764, 88)
        Me.RN3.MaxLength = 4
        Me.RN3.Name = "RN3"
        Me.RN3.Size = New System.Drawing.Size(58, 20)
        Me.RN3.TabIndex = 139
        '
        'RA4
        '
        Me.RA4.Location = New System.Drawing.Point(828, 114)
        Me.RA4.MaxLength = 25
        Me.RA4.Name = "RA4"
        Me.RA4.Size = New System.Drawing.Size(120, 20)
        Me.RA4.TabIndex = 142
        '
        'RN4
        '
        Me.RN4.Location = New System.Drawing.Point(764, 114)
        Me.RN4.MaxLength = 4
        Me.RN4.Name = "RN4"
        Me.RN4.Size = New System.Drawing.Size(58, 20)
        Me.RN4.TabIndex = 141
        '
        'RA5
        '
        Me.RA5.Location = New System.Drawing.Point(828, 140)
        Me.RA5.MaxLength = 25
        Me.RA5.Name = "RA5"
        Me.RA5.Size = New System.Drawing.Size(120, 20)
        Me.RA5.TabIndex = 144
        '
        'RN5
        '
        Me.RN5.Location = New System.Drawing.Point(764, 140)
        Me.RN5.MaxLength = 4
        Me.RN5.Name = "RN5"
        Me.RN5.Size = New System.Drawing.Size(58, 20)
        Me.RN5.TabIndex = 143
        '
        'RA6
        '
        Me.RA6.Location = New System.Drawing.Point(828, 166)
        Me.RA6.MaxLength = 25
        Me.RA6.Name = "RA6"
        Me.RA6.Size = New System.Drawing.Size(120, 20)
        Me.RA6.TabIndex = 146
        '
        'RN6
        '
        Me.RN6.Location = New System.Drawing.Point(764, 166)
        Me.RN6.MaxLength = 4
        Me.RN6.Name = "RN6"
        Me.RN6.Size = New System.Drawing.Size(58, 20)
        Me.RN6.TabIndex = 145
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(571, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 13)
        Me.Label5.TabIndex = 147
        Me.Label5.Text = "Artikel linker Balken"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(761, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(108, 13)
        Me.Label10.TabIndex = 148
        Me.Label10.Text = "Artikel rechter Balken"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Gray
        Me.Label11.Location = New System.Drawing.Point(112, 102)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(176, 55)
        Me.Label11.TabIndex = 19
        Me.Label11.Text = "Beide Modis fragen Debit + Kredit von der Kasse ab. Effekt nur beim Entnehmen!"
        '
        'frm_Einstellungen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(962, 300)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.RA6)
        Me.Controls.Add(Me.RN6)
        Me.Controls.Add(Me.RA5)
        Me.Controls.Add(Me.RN5)
        Me.Controls.Add(Me.RA4)
        Me.Controls.Add(Me.RN4)
        Me.Controls.Add(Me.RA3)
        Me.Controls.Add(Me.RN3)
        Me.Controls.Add(Me.RA2)
        Me.Controls.Add(Me.RN2)
        Me.Controls.Add(Me.LA6)
        Me.Controls.Add(Me.LN6)
        Me.Controls.Add(Me.LA5)
        Me.Controls.Add(Me.LN5)
        Me.Controls.Add(Me.LA4)
        Me.Controls.Add(Me.LN4)
        Me.Controls.Add(Me.LA3)
        Me.Controls.Add(Me.LN3)
        Me.Controls.Add(Me.LA2)
        Me.Controls.Add(Me.LN2)
        Me.Controls.Add(Me.RA1)
        Me.Controls.Add(Me.RN1)
        Me.Controls.Add(Me.LA1)
        Me.Controls.Add(Me.LN1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Groupbox_Status)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel_Grundeinstellungen)
        Me.Name = "frm_Einstellungen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "TorleVia FlexX Schankanlagensimulator Einstellungen"
        Me.Groupbox_Status.ResumeLayout(False)
        Me.Groupbox_Status.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel_Grundeinstellungen.ResumeLayout(False)
        Me.Panel_Grundeinstellungen.PerformLayout()
        CType(Me.pic_xXunten1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ComboBox_Stopbits As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Datenbits As System.Windows.Forms.ComboBox
    Friend WithEvents RadioButton_debit As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBox_Datenformat As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Paritaet As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_baud As System.Windows.Forms.ComboBox
    Friend WithEvents RadioButton_kredit As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents CheckBox_autostart As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_com As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_datensaetze As System.Windows.Forms.Label
    Friend WithEvents Groupbox_Status As System.Windows.Forms.GroupBox
    Friend WithEvents btn_beenden As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents pic_xXunten1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel_Grundeinstellungen As System.Windows.Forms.Panel
    Friend WithEvents LN1 As System.Windows.Forms.TextBox
    Friend WithEvents LA1 As System.Windows.Forms.TextBox
    Friend WithEvents RA1 As System.Windows.Forms.TextBox
    Friend WithEvents RN1 As System.Windows.Forms.TextBox
    Friend WithEvents LA2 As System.Windows.Forms.TextBox
    Friend WithEvents LN2 As System.Windows.Forms.TextBox
    Friend WithEvents LA3 As System.Windows.Forms.TextBox
    Friend WithEvents LN3 As System.Windows.Forms.TextBox
    Friend WithEvents LA4 As System.Windows.Forms.TextBox
    Friend WithEvents LN4 As System.Windows.Forms.TextBox
    Friend WithEvents LA5 As System.Windows.Forms.TextBox
    Friend WithEvents LN5 As System.Windows.Forms.TextBox
    Friend WithEvents LA6 As System.Windows.Forms.TextBox
    Friend WithEvents LN6 As System.Windows.Forms.TextBox
    Friend WithEvents RA2 As System.Windows.Forms.TextBox
    Friend WithEvents RN2 As System.Windows.Forms.TextBox
    Friend WithEvents RA3 As System.Windows.Forms.TextBox
    Friend WithEvents RN3 As System.Windows.Forms.TextBox
    Friend WithEvents RA4 As System.Windows.Forms.TextBox
    Friend WithEvents RN4 As System.Windows.Forms.TextBox
    Friend WithEvents RA5 As System.Windows.Forms.TextBox
    Friend WithEvents RN5 As System.Windows.Forms.TextBox
    Friend WithEvents RA6 As System.Windows.Forms.TextBox
    Friend WithEvents RN6 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
End Class
