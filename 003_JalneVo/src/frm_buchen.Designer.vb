Partial Class frm_buchen
    Inherits System.Windows.Forms.Form

    Friend WithEvents btn_abbrechen As System.Windows.Forms.Button
    Friend WithEvents btn1 As System.Windows.Forms.Button
    Friend WithEvents btn2 As System.Windows.Forms.Button
    Friend WithEvents btn18 As System.Windows.Forms.Button
    Friend WithEvents btn17 As System.Windows.Forms.Button
    Friend WithEvents btn16 As System.Windows.Forms.Button
    Friend WithEvents btn15 As System.Windows.Forms.Button
    Friend WithEvents btn14 As System.Windows.Forms.Button
    Friend WithEvents btn13 As System.Windows.Forms.Button
    Friend WithEvents btn12 As System.Windows.Forms.Button
    Friend WithEvents btn11 As System.Windows.Forms.Button
    Friend WithEvents btn10 As System.Windows.Forms.Button
    Friend WithEvents btn9 As System.Windows.Forms.Button
    Friend WithEvents btn8 As System.Windows.Forms.Button
    Friend WithEvents btn7 As System.Windows.Forms.Button
    Friend WithEvents btn6 As System.Windows.Forms.Button
    Friend WithEvents btn5 As System.Windows.Forms.Button
    Friend WithEvents btn4 As System.Windows.Forms.Button
    Friend WithEvents btn3 As System.Windows.Forms.Button
    Friend WithEvents lbl_Titel As System.Windows.Forms.Label
    Friend WithEvents ListBox_Buchung As System.Windows.Forms.ListBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btn_Ebene4 As System.Windows.Forms.Button
    Friend WithEvents btn_Ebene1 As System.Windows.Forms.Button
    Friend WithEvents btn_Ebene3 As System.Windows.Forms.Button
    Friend WithEvents btn_fertig As System.Windows.Forms.Button
    Friend WithEvents btn_Ebene2 As System.Windows.Forms.Button
    Friend WithEvents ListBox_Artikel As System.Windows.Forms.ListBox
    Friend WithEvents Panel_Barcode As System.Windows.Forms.Panel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Button_BarcodeSchliessen As System.Windows.Forms.Button
    Friend WithEvents textbox_Barcode As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel_Sitzplatz As System.Windows.Forms.Panel
    Friend WithEvents btn_AlleZeigen As System.Windows.Forms.Button
    Friend WithEvents btn_Platz10 As System.Windows.Forms.Button
    Friend WithEvents btn_Platz9 As System.Windows.Forms.Button
    Friend WithEvents btn_Platz8 As System.Windows.Forms.Button
    Friend WithEvents btn_Platz7 As System.Windows.Forms.Button
    Friend WithEvents btn_Platz6 As System.Windows.Forms.Button
    Friend WithEvents btn_Platz5 As System.Windows.Forms.Button
    Friend WithEvents btn_Platz4 As System.Windows.Forms.Button
    Friend WithEvents btn_Platz3 As System.Windows.Forms.Button
    Friend WithEvents btn_Platz2 As System.Windows.Forms.Button
    Friend WithEvents btn_Platz1 As System.Windows.Forms.Button
    Friend WithEvents btn_Platz0 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel_Aenderungen As System.Windows.Forms.Panel
    Friend WithEvents btn_Handschriftlich As System.Windows.Forms.Button
    Public Sub New()
        InitializeComponent()
    End Sub

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel_handschriftlich = New System.Windows.Forms.Panel()
        Me.lbl_Artikel = New System.Windows.Forms.Label()
        Me.PictureBox_Keyboard = New System.Windows.Forms.PictureBox()
        Me.btn_Speichern = New System.Windows.Forms.Button()
        Me.btn_loeschen = New System.Windows.Forms.Button()
        Me.btn_abbrechenHandschriftlich = New System.Windows.Forms.Button()
        Me.PictureBox_Handschriftlich = New System.Windows.Forms.PictureBox()
        Me.Panel_Inputbox = New System.Windows.Forms.Panel()
        Me.lbl_preiseingeben = New System.Windows.Forms.Label()
        Me.lbl_preiseingabe = New System.Windows.Forms.Label()
        Me.TextBox_preis = New System.Windows.Forms.TextBox()
        Me.btn_minusmenge = New System.Windows.Forms.Button()
        Me.btn_plusmenge = New System.Windows.Forms.Button()
        Me.btn_Nr7 = New System.Windows.Forms.Button()
        Me.btn_Nr8 = New System.Windows.Forms.Button()
        Me.btn_Nr9 = New System.Windows.Forms.Button()
        Me.btn_Nr4 = New System.Windows.Forms.Button()
        Me.btn_Nr5 = New System.Windows.Forms.Button()
        Me.btn_Nr6 = New System.Windows.Forms.Button()
        Me.btn_Nr1 = New System.Windows.Forms.Button()
        Me.btn_Nr2 = New System.Windows.Forms.Button()
        Me.btn_Nr3 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btn_Nr0 = New System.Windows.Forms.Button()
        Me.btn_DEL = New System.Windows.Forms.Button()
        Me.btn_preisok = New System.Windows.Forms.Button()
        Me.btn_preisabbruch = New System.Windows.Forms.Button()
        Me.Panel_Barcode = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.textbox_Barcode = New System.Windows.Forms.TextBox()
        Me.Button_BarcodeSchliessen = New System.Windows.Forms.Button()
        Me.Panel_Splitt = New System.Windows.Forms.Panel()
        Me.lbl_SplittTitel = New System.Windows.Forms.Label()
        Me.ListBox_Splitt = New System.Windows.Forms.ListBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComboBox_quellplatz = New System.Windows.Forms.ComboBox()
        Me.btn_tauschen = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ComboBox_Zielplatz = New System.Windows.Forms.ComboBox()
        Me.button_SummeZeigen = New System.Windows.Forms.Button()
        Me.lbl_Summe = New System.Windows.Forms.Label()
        Me.Button_Teilabrechnung = New System.Windows.Forms.Button()
        Me.Button_abbrechenSplitt = New System.Windows.Forms.Button()
        Me.Panel_Aenderungen = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox_Sitzplatz = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboBox_Gangfolge = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox_Zusatztext = New System.Windows.Forms.TextBox()
        Me.ListBox_Modifikationen = New System.Windows.Forms.ListBox()
        Me.btn_mit = New System.Windows.Forms.Button()
        Me.btn_ohne = New System.Windows.Forms.Button()
        Me.btn_mehr = New System.Windows.Forms.Button()
        Me.btn_weniger = New System.Windows.Forms.Button()
        Me.btn_alle = New System.Windows.Forms.Button()
        Me.btn_Spezifisch = New System.Windows.Forms.Button()
        Me.btn_Handschriftlich = New System.Windows.Forms.Button()
        Me.btn_Menge = New System.Windows.Forms.Button()
        Me.btn_Preisaenderung = New System.Windows.Forms.Button()
        Me.btn_AenderungAbbrechen = New System.Windows.Forms.Button()
        Me.Panel_Sitzplatz = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btn_Platz0 = New System.Windows.Forms.Button()
        Me.btn_Platz1 = New System.Windows.Forms.Button()
        Me.btn_Platz2 = New System.Windows.Forms.Button()
        Me.btn_Platz3 = New System.Windows.Forms.Button()
        Me.btn_Platz4 = New System.Windows.Forms.Button()
        Me.btn_Platz5 = New System.Windows.Forms.Button()
        Me.btn_Platz6 = New System.Windows.Forms.Button()
        Me.btn_Platz7 = New System.Windows.Forms.Button()
        Me.btn_Platz8 = New System.Windows.Forms.Button()
        Me.btn_Platz9 = New System.Windows.Forms.Button()
        Me.btn_Platz10 = New System.Windows.Forms.Button()
        Me.btn_AlleZeigen = New System.Windows.Forms.Button()
        Me.Panel_Fernabruf = New System.Windows.Forms.Panel()
        Me.Label_Abruf = New System.Windows.Forms.Label()
        Me.ListBox_Fernabruf = New System.Windows.Forms.ListBox()
        Me.btn_annoncieren = New System.Windows.Forms.Button()
        Me.btn_Fernabrufexit = New System.Windows.Forms.Button()
        Me.Panel_Allergiker = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBox_Allergiker1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Allergiker2 = New System.Windows.Forms.ComboBox()
        Me.ListBox_Allergiker = New System.Windows.Forms.ListBox()
        Me.btn_allergikerAbbrechen = New System.Windows.Forms.Button()
        Me.ListBox_Artikel = New System.Windows.Forms.ListBox()
        Me.Panel_Titel = New System.Windows.Forms.Panel()
        Me.Panel_sendenempfangen = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lbl_timeout = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.lbl_Titel = New System.Windows.Forms.Label()
        Me.ListBox_Buchung = New System.Windows.Forms.ListBox()
        Me.btn_modifikation = New System.Windows.Forms.Button()
        Me.btn_Storno = New System.Windows.Forms.Button()
        Me.btn_Plus = New System.Windows.Forms.Button()
        Me.btn_tischsplitten = New System.Windows.Forms.Button()
        Me.btn_Ebene1 = New System.Windows.Forms.Button()
        Me.btn_Ebene2 = New System.Windows.Forms.Button()
        Me.btn_Ebene3 = New System.Windows.Forms.Button()
        Me.btn_Ebene4 = New System.Windows.Forms.Button()
        Me.btn_fertig = New System.Windows.Forms.Button()
        Me.btn_abbrechen = New System.Windows.Forms.Button()
        Me.Panel_Touchtasten = New System.Windows.Forms.Panel()
        Me.btn18 = New System.Windows.Forms.Button()
        Me.btn17 = New System.Windows.Forms.Button()
        Me.btn16 = New System.Windows.Forms.Button()
        Me.btn15 = New System.Windows.Forms.Button()
        Me.btn14 = New System.Windows.Forms.Button()
        Me.btn13 = New System.Windows.Forms.Button()
        Me.btn12 = New System.Windows.Forms.Button()
        Me.btn11 = New System.Windows.Forms.Button()
        Me.btn10 = New System.Windows.Forms.Button()
        Me.btn9 = New System.Windows.Forms.Button()
        Me.btn8 = New System.Windows.Forms.Button()
        Me.btn7 = New System.Windows.Forms.Button()
        Me.btn6 = New System.Windows.Forms.Button()
        Me.btn5 = New System.Windows.Forms.Button()
        Me.btn4 = New System.Windows.Forms.Button()
        Me.btn3 = New System.Windows.Forms.Button()
        Me.btn2 = New System.Windows.Forms.Button()
        Me.btn1 = New System.Windows.Forms.Button()
        Me.btn_focus = New System.Windows.Forms.Button()
        Me.Panel_handschriftlich.SuspendLayout()
        Me.Panel_Inputbox.SuspendLayout()
        Me.Panel_Barcode.SuspendLayout()
        Me.Panel_Splitt.SuspendLayout()
        Me.Panel_Aenderungen.SuspendLayout()
        Me.Panel_Sitzplatz.SuspendLayout()
        Me.Panel_Fernabruf.SuspendLayout()
        Me.Panel_Allergiker.SuspendLayout()
        Me.Panel_Titel.SuspendLayout()
        Me.Panel_sendenempfangen.SuspendLayout()
        Me.Panel_Touchtasten.SuspendLayout()
        CType(Me.PictureBox_Keyboard, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_Handschriftlich, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel_handschriftlich
        '
        Me.Panel_handschriftlich.BackColor = System.Drawing.Color.White
        Me.Panel_handschriftlich.Controls.Add(Me.lbl_Artikel)
        Me.Panel_handschriftlich.Controls.Add(Me.PictureBox_Keyboard)
        Me.Panel_handschriftlich.Controls.Add(Me.btn_Speichern)
        Me.Panel_handschriftlich.Controls.Add(Me.btn_loeschen)
        Me.Panel_handschriftlich.Controls.Add(Me.btn_abbrechenHandschriftlich)
        Me.Panel_handschriftlich.Controls.Add(Me.PictureBox_Handschriftlich)
        Me.Panel_handschriftlich.Location = New System.Drawing.Point(0, 0)
        Me.Panel_handschriftlich.Name = "Panel_handschriftlich"
        Me.Panel_handschriftlich.Size = New System.Drawing.Size(720, 1280)
        Me.Panel_handschriftlich.TabIndex = 0
        Me.Panel_handschriftlich.Visible = False
        '
        'lbl_Artikel
        '
        Me.lbl_Artikel.BackColor = System.Drawing.Color.White
        Me.lbl_Artikel.Location = New System.Drawing.Point(0, 0)
        Me.lbl_Artikel.Name = "lbl_Artikel"
        Me.lbl_Artikel.Size = New System.Drawing.Size(640, 50)
        Me.lbl_Artikel.TabIndex = 1
        Me.lbl_Artikel.Text = "Handschriftliche Information"
        '
        'PictureBox_Keyboard
        '
        Me.PictureBox_Keyboard.BackColor = System.Drawing.Color.Silver
        Me.PictureBox_Keyboard.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox_Keyboard.Location = New System.Drawing.Point(645, 0)
        Me.PictureBox_Keyboard.Name = "PictureBox_Keyboard"
        Me.PictureBox_Keyboard.Size = New System.Drawing.Size(75, 50)
        Me.PictureBox_Keyboard.TabIndex = 2
        Me.PictureBox_Keyboard.TabStop = False
        '
        'btn_Speichern
        '
        Me.btn_Speichern.BackColor = System.Drawing.Color.White
        Me.btn_Speichern.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Speichern.Location = New System.Drawing.Point(0, 1180)
        Me.btn_Speichern.Name = "btn_Speichern"
        Me.btn_Speichern.Size = New System.Drawing.Size(240, 100)
        Me.btn_Speichern.TabIndex = 3
        Me.btn_Speichern.Text = "Speichern"
        Me.btn_Speichern.UseVisualStyleBackColor = False
        '
        'btn_loeschen
        '
        Me.btn_loeschen.BackColor = System.Drawing.Color.White
        Me.btn_loeschen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_loeschen.Location = New System.Drawing.Point(240, 1180)
        Me.btn_loeschen.Name = "btn_loeschen"
        Me.btn_loeschen.Size = New System.Drawing.Size(240, 100)
        Me.btn_loeschen.TabIndex = 4
        Me.btn_loeschen.Text = "Löschen"
        Me.btn_loeschen.UseVisualStyleBackColor = False
        '
        'btn_abbrechenHandschriftlich
        '
        Me.btn_abbrechenHandschriftlich.BackColor = System.Drawing.Color.White
        Me.btn_abbrechenHandschriftlich.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_abbrechenHandschriftlich.Location = New System.Drawing.Point(480, 1180)
        Me.btn_abbrechenHandschriftlich.Name = "btn_abbrechenHandschriftlich"
        Me.btn_abbrechenHandschriftlich.Size = New System.Drawing.Size(240, 100)
        Me.btn_abbrechenHandschriftlich.TabIndex = 5
        Me.btn_abbrechenHandschriftlich.Text = "Abbrechen"
        Me.btn_abbrechenHandschriftlich.UseVisualStyleBackColor = False
        '
        'PictureBox_Handschriftlich
        '
        Me.PictureBox_Handschriftlich.BackColor = System.Drawing.Color.White
        Me.PictureBox_Handschriftlich.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox_Handschriftlich.Name = "PictureBox_Handschriftlich"
        Me.PictureBox_Handschriftlich.Size = New System.Drawing.Size(720, 1280)
        Me.PictureBox_Handschriftlich.TabIndex = 6
        Me.PictureBox_Handschriftlich.TabStop = False
        '
        'Panel_Inputbox
        '
        Me.Panel_Inputbox.BackColor = System.Drawing.Color.White
        Me.Panel_Inputbox.Controls.Add(Me.lbl_preiseingeben)
        Me.Panel_Inputbox.Controls.Add(Me.lbl_preiseingabe)
        Me.Panel_Inputbox.Controls.Add(Me.TextBox_preis)
        Me.Panel_Inputbox.Controls.Add(Me.btn_minusmenge)
        Me.Panel_Inputbox.Controls.Add(Me.btn_plusmenge)
        Me.Panel_Inputbox.Controls.Add(Me.btn_Nr7)
        Me.Panel_Inputbox.Controls.Add(Me.btn_Nr8)
        Me.Panel_Inputbox.Controls.Add(Me.btn_Nr9)
        Me.Panel_Inputbox.Controls.Add(Me.btn_Nr4)
        Me.Panel_Inputbox.Controls.Add(Me.btn_Nr5)
        Me.Panel_Inputbox.Controls.Add(Me.btn_Nr6)
        Me.Panel_Inputbox.Controls.Add(Me.btn_Nr1)
        Me.Panel_Inputbox.Controls.Add(Me.btn_Nr2)
        Me.Panel_Inputbox.Controls.Add(Me.btn_Nr3)
        Me.Panel_Inputbox.Controls.Add(Me.Button1)
        Me.Panel_Inputbox.Controls.Add(Me.btn_Nr0)
        Me.Panel_Inputbox.Controls.Add(Me.btn_DEL)
        Me.Panel_Inputbox.Controls.Add(Me.btn_preisok)
        Me.Panel_Inputbox.Controls.Add(Me.btn_preisabbruch)
        Me.Panel_Inputbox.Location = New System.Drawing.Point(0, 0)
        Me.Panel_Inputbox.Name = "Panel_Inputbox"
        Me.Panel_Inputbox.Size = New System.Drawing.Size(720, 1280)
        Me.Panel_Inputbox.TabIndex = 7
        Me.Panel_Inputbox.Visible = False
        '
        'lbl_preiseingeben
        '
        Me.lbl_preiseingeben.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_preiseingeben.Location = New System.Drawing.Point(0, 100)
        Me.lbl_preiseingeben.Name = "lbl_preiseingeben"
        Me.lbl_preiseingeben.Size = New System.Drawing.Size(720, 60)
        Me.lbl_preiseingeben.TabIndex = 8
        Me.lbl_preiseingeben.Text = "Preis für"
        '
        'lbl_preiseingabe
        '
        Me.lbl_preiseingabe.Location = New System.Drawing.Point(0, 160)
        Me.lbl_preiseingabe.Name = "lbl_preiseingabe"
        Me.lbl_preiseingabe.Size = New System.Drawing.Size(720, 80)
        Me.lbl_preiseingabe.TabIndex = 9
        Me.lbl_preiseingabe.Text = ""
        '
        'TextBox_preis
        '
        Me.TextBox_preis.Font = New System.Drawing.Font("Tahoma", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_preis.Location = New System.Drawing.Point(60, 250)
        Me.TextBox_preis.Name = "TextBox_preis"
        Me.TextBox_preis.Size = New System.Drawing.Size(600, 52)
        Me.TextBox_preis.TabIndex = 10
        '
        'btn_minusmenge
        '
        Me.btn_minusmenge.BackColor = System.Drawing.Color.White
        Me.btn_minusmenge.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_minusmenge.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_minusmenge.Location = New System.Drawing.Point(60, 320)
        Me.btn_minusmenge.Name = "btn_minusmenge"
        Me.btn_minusmenge.Size = New System.Drawing.Size(290, 90)
        Me.btn_minusmenge.TabIndex = 11
        Me.btn_minusmenge.Text = "-"
        Me.btn_minusmenge.UseVisualStyleBackColor = False
        '
        'btn_plusmenge
        '
        Me.btn_plusmenge.BackColor = System.Drawing.Color.White
        Me.btn_plusmenge.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_plusmenge.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_plusmenge.Location = New System.Drawing.Point(370, 320)
        Me.btn_plusmenge.Name = "btn_plusmenge"
        Me.btn_plusmenge.Size = New System.Drawing.Size(290, 90)
        Me.btn_plusmenge.TabIndex = 12
        Me.btn_plusmenge.Text = "+"
        Me.btn_plusmenge.UseVisualStyleBackColor = False
        '
        'btn_Nr7
        '
        Me.btn_Nr7.BackColor = System.Drawing.Color.White
        Me.btn_Nr7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Nr7.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Nr7.Location = New System.Drawing.Point(60, 430)
        Me.btn_Nr7.Name = "btn_Nr7"
        Me.btn_Nr7.Size = New System.Drawing.Size(200, 120)
        Me.btn_Nr7.TabIndex = 13
        Me.btn_Nr7.Text = "7"
        Me.btn_Nr7.UseVisualStyleBackColor = False
        '
        'btn_Nr8
        '
        Me.btn_Nr8.BackColor = System.Drawing.Color.White
        Me.btn_Nr8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Nr8.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Nr8.Location = New System.Drawing.Point(260, 430)
        Me.btn_Nr8.Name = "btn_Nr8"
        Me.btn_Nr8.Size = New System.Drawing.Size(200, 120)
        Me.btn_Nr8.TabIndex = 14
        Me.btn_Nr8.Text = "8"
        Me.btn_Nr8.UseVisualStyleBackColor = False
        '
        'btn_Nr9
        '
        Me.btn_Nr9.BackColor = System.Drawing.Color.White
        Me.btn_Nr9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Nr9.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Nr9.Location = New System.Drawing.Point(460, 430)
        Me.btn_Nr9.Name = "btn_Nr9"
        Me.btn_Nr9.Size = New System.Drawing.Size(200, 120)
        Me.btn_Nr9.TabIndex = 15
        Me.btn_Nr9.Text = "9"
        Me.btn_Nr9.UseVisualStyleBackColor = False
        '
        'btn_Nr4
        '
        Me.btn_Nr4.BackColor = System.Drawing.Color.White
        Me.btn_Nr4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Nr4.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Nr4.Location = New System.Drawing.Point(60, 550)
        Me.btn_Nr4.Name = "btn_Nr4"
        Me.btn_Nr4.Size = New System.Drawing.Size(200, 120)
        Me.btn_Nr4.TabIndex = 16
        Me.btn_Nr4.Text = "4"
        Me.btn_Nr4.UseVisualStyleBackColor = False
        '
        'btn_Nr5
        '
        Me.btn_Nr5.BackColor = System.Drawing.Color.White
        Me.btn_Nr5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Nr5.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Nr5.Location = New System.Drawing.Point(260, 550)
        Me.btn_Nr5.Name = "btn_Nr5"
        Me.btn_Nr5.Size = New System.Drawing.Size(200, 120)
        Me.btn_Nr5.TabIndex = 17
        Me.btn_Nr5.Text = "5"
        Me.btn_Nr5.UseVisualStyleBackColor = False
        '
        'btn_Nr6
        '
        Me.btn_Nr6.BackColor = System.Drawing.Color.White
        Me.btn_Nr6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Nr6.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Nr6.Location = New System.Drawing.Point(460, 550)
        Me.btn_Nr6.Name = "btn_Nr6"
        Me.btn_Nr6.Size = New System.Drawing.Size(200, 120)
        Me.btn_Nr6.TabIndex = 18
        Me.btn_Nr6.Text = "6"
        Me.btn_Nr6.UseVisualStyleBackColor = False
        '
        'btn_Nr1
        '
        Me.btn_Nr1.BackColor = System.Drawing.Color.White
        Me.btn_Nr1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Nr1.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Nr1.Location = New System.Drawing.Point(60, 670)
        Me.btn_Nr1.Name = "btn_Nr1"
        Me.btn_Nr1.Size = New System.Drawing.Size(200, 120)
        Me.btn_Nr1.TabIndex = 19
        Me.btn_Nr1.Text = "1"
        Me.btn_Nr1.UseVisualStyleBackColor = False
        '
        'btn_Nr2
        '
        Me.btn_Nr2.BackColor = System.Drawing.Color.White
        Me.btn_Nr2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Nr2.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Nr2.Location = New System.Drawing.Point(260, 670)
        Me.btn_Nr2.Name = "btn_Nr2"
        Me.btn_Nr2.Size = New System.Drawing.Size(200, 120)
        Me.btn_Nr2.TabIndex = 20
        Me.btn_Nr2.Text = "2"
        Me.btn_Nr2.UseVisualStyleBackColor = False
        '
        'btn_Nr3
        '
        Me.btn_Nr3.BackColor = System.Drawing.Color.White
        Me.btn_Nr3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Nr3.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Nr3.Location = New System.Drawing.Point(460, 670)
        Me.btn_Nr3.Name = "btn_Nr3"
        Me.btn_Nr3.Size = New System.Drawing.Size(200, 120)
        Me.btn_Nr3.TabIndex = 21
        Me.btn_Nr3.Text = "3"
        Me.btn_Nr3.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(60, 790)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(200, 120)
        Me.Button1.TabIndex = 22
        Me.Button1.Text = "."
        Me.Button1.UseVisualStyleBackColor = False
        '
        'btn_Nr0
        '
        Me.btn_Nr0.BackColor = System.Drawing.Color.White
        Me.btn_Nr0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Nr0.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Nr0.Location = New System.Drawing.Point(260, 790)
        Me.btn_Nr0.Name = "btn_Nr0"
        Me.btn_Nr0.Size = New System.Drawing.Size(200, 120)
        Me.btn_Nr0.TabIndex = 23
        Me.btn_Nr0.Text = "0"
        Me.btn_Nr0.UseVisualStyleBackColor = False
        '
        'btn_DEL
        '
        Me.btn_DEL.BackColor = System.Drawing.Color.White
        Me.btn_DEL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_DEL.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_DEL.Location = New System.Drawing.Point(460, 790)
        Me.btn_DEL.Name = "btn_DEL"
        Me.btn_DEL.Size = New System.Drawing.Size(200, 120)
        Me.btn_DEL.TabIndex = 24
        Me.btn_DEL.Text = "DEL"
        Me.btn_DEL.UseVisualStyleBackColor = False
        '
        'btn_preisok
        '
        Me.btn_preisok.BackColor = System.Drawing.Color.White
        Me.btn_preisok.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_preisok.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_preisok.Location = New System.Drawing.Point(60, 940)
        Me.btn_preisok.Name = "btn_preisok"
        Me.btn_preisok.Size = New System.Drawing.Size(290, 120)
        Me.btn_preisok.TabIndex = 25
        Me.btn_preisok.Text = "OK"
        Me.btn_preisok.UseVisualStyleBackColor = False
        '
        'btn_preisabbruch
        '
        Me.btn_preisabbruch.BackColor = System.Drawing.Color.White
        Me.btn_preisabbruch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_preisabbruch.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_preisabbruch.Location = New System.Drawing.Point(370, 940)
        Me.btn_preisabbruch.Name = "btn_preisabbruch"
        Me.btn_preisabbruch.Size = New System.Drawing.Size(290, 120)
        Me.btn_preisabbruch.TabIndex = 26
        Me.btn_preisabbruch.Text = "Abbruch"
        Me.btn_preisabbruch.UseVisualStyleBackColor = False
        '
        'Panel_Barcode
        '
        Me.Panel_Barcode.BackColor = System.Drawing.Color.White
        Me.Panel_Barcode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Barcode.Controls.Add(Me.Label9)
        Me.Panel_Barcode.Controls.Add(Me.Label8)
        Me.Panel_Barcode.Controls.Add(Me.PictureBox2)
        Me.Panel_Barcode.Controls.Add(Me.textbox_Barcode)
        Me.Panel_Barcode.Controls.Add(Me.Button_BarcodeSchliessen)
        Me.Panel_Barcode.Location = New System.Drawing.Point(110, 490)
        Me.Panel_Barcode.Name = "Panel_Barcode"
        Me.Panel_Barcode.Size = New System.Drawing.Size(500, 300)
        Me.Panel_Barcode.TabIndex = 27
        Me.Panel_Barcode.Visible = False
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(0, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(500, 50)
        Me.Label9.TabIndex = 28
        Me.Label9.Text = "Barcode"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(100, 50)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(398, 60)
        Me.Label8.TabIndex = 29
        Me.Label8.Text = "Scannen Sie jetzt den Barcode"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Silver
        Me.PictureBox2.Location = New System.Drawing.Point(10, 60)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(80, 110)
        Me.PictureBox2.TabIndex = 30
        Me.PictureBox2.TabStop = False
        '
        'textbox_Barcode
        '
        Me.textbox_Barcode.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.textbox_Barcode.Location = New System.Drawing.Point(100, 120)
        Me.textbox_Barcode.Name = "textbox_Barcode"
        Me.textbox_Barcode.Size = New System.Drawing.Size(390, 40)
        Me.textbox_Barcode.TabIndex = 31
        '
        'Button_BarcodeSchliessen
        '
        Me.Button_BarcodeSchliessen.BackColor = System.Drawing.Color.White
        Me.Button_BarcodeSchliessen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_BarcodeSchliessen.Location = New System.Drawing.Point(0, 198)
        Me.Button_BarcodeSchliessen.Name = "Button_BarcodeSchliessen"
        Me.Button_BarcodeSchliessen.Size = New System.Drawing.Size(498, 100)
        Me.Button_BarcodeSchliessen.TabIndex = 32
        Me.Button_BarcodeSchliessen.Text = "schließen"
        Me.Button_BarcodeSchliessen.UseVisualStyleBackColor = False
        '
        'Panel_Splitt
        '
        Me.Panel_Splitt.BackColor = System.Drawing.Color.White
        Me.Panel_Splitt.Controls.Add(Me.lbl_SplittTitel)
        Me.Panel_Splitt.Controls.Add(Me.ListBox_Splitt)
        Me.Panel_Splitt.Controls.Add(Me.Label6)
        Me.Panel_Splitt.Controls.Add(Me.ComboBox_quellplatz)
        Me.Panel_Splitt.Controls.Add(Me.btn_tauschen)
        Me.Panel_Splitt.Controls.Add(Me.Label7)
        Me.Panel_Splitt.Controls.Add(Me.ComboBox_Zielplatz)
        Me.Panel_Splitt.Controls.Add(Me.button_SummeZeigen)
        Me.Panel_Splitt.Controls.Add(Me.lbl_Summe)
        Me.Panel_Splitt.Controls.Add(Me.Button_Teilabrechnung)
        Me.Panel_Splitt.Controls.Add(Me.Button_abbrechenSplitt)
        Me.Panel_Splitt.Location = New System.Drawing.Point(0, 90)
        Me.Panel_Splitt.Name = "Panel_Splitt"
        Me.Panel_Splitt.Size = New System.Drawing.Size(720, 1190)
        Me.Panel_Splitt.TabIndex = 33
        Me.Panel_Splitt.Visible = False
        '
        'lbl_SplittTitel
        '
        Me.lbl_SplittTitel.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_SplittTitel.Location = New System.Drawing.Point(0, 0)
        Me.lbl_SplittTitel.Name = "lbl_SplittTitel"
        Me.lbl_SplittTitel.Size = New System.Drawing.Size(720, 50)
        Me.lbl_SplittTitel.TabIndex = 34
        Me.lbl_SplittTitel.Text = "Tisch splitten / Teilabrechnung"
        '
        'ListBox_Splitt
        '
        Me.ListBox_Splitt.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox_Splitt.Location = New System.Drawing.Point(0, 50)
        Me.ListBox_Splitt.Name = "ListBox_Splitt"
        Me.ListBox_Splitt.Size = New System.Drawing.Size(720, 800)
        Me.ListBox_Splitt.TabIndex = 35
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(0, 865)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(130, 50)
        Me.Label6.TabIndex = 36
        Me.Label6.Text = "von Platz"
        '
        'ComboBox_quellplatz
        '
        Me.ComboBox_quellplatz.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_quellplatz.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.ComboBox_quellplatz.Location = New System.Drawing.Point(130, 865)
        Me.ComboBox_quellplatz.Name = "ComboBox_quellplatz"
        Me.ComboBox_quellplatz.Size = New System.Drawing.Size(100, 40)
        Me.ComboBox_quellplatz.TabIndex = 37
        '
        'btn_tauschen
        '
        Me.btn_tauschen.BackColor = System.Drawing.Color.White
        Me.btn_tauschen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_tauschen.Location = New System.Drawing.Point(240, 860)
        Me.btn_tauschen.Name = "btn_tauschen"
        Me.btn_tauschen.Size = New System.Drawing.Size(240, 60)
        Me.btn_tauschen.TabIndex = 38
        Me.btn_tauschen.Text = "< tauschen >"
        Me.btn_tauschen.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(490, 865)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(130, 50)
        Me.Label7.TabIndex = 39
        Me.Label7.Text = "nach Platz"
        '
        'ComboBox_Zielplatz
        '
        Me.ComboBox_Zielplatz.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_Zielplatz.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.ComboBox_Zielplatz.Location = New System.Drawing.Point(620, 865)
        Me.ComboBox_Zielplatz.Name = "ComboBox_Zielplatz"
        Me.ComboBox_Zielplatz.Size = New System.Drawing.Size(100, 40)
        Me.ComboBox_Zielplatz.TabIndex = 40
        '
        'button_SummeZeigen
        '
        Me.button_SummeZeigen.BackColor = System.Drawing.Color.White
        Me.button_SummeZeigen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.button_SummeZeigen.Location = New System.Drawing.Point(0, 940)
        Me.button_SummeZeigen.Name = "button_SummeZeigen"
        Me.button_SummeZeigen.Size = New System.Drawing.Size(240, 100)
        Me.button_SummeZeigen.TabIndex = 41
        Me.button_SummeZeigen.Text = "Summe"
        Me.button_SummeZeigen.UseVisualStyleBackColor = False
        '
        'lbl_Summe
        '
        Me.lbl_Summe.Font = New System.Drawing.Font("Tahoma", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Summe.Location = New System.Drawing.Point(240, 940)
        Me.lbl_Summe.Name = "lbl_Summe"
        Me.lbl_Summe.Size = New System.Drawing.Size(480, 100)
        Me.lbl_Summe.TabIndex = 42
        Me.lbl_Summe.Text = "0,00"
        Me.lbl_Summe.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbl_Summe.Visible = False
        '
        'Button_Teilabrechnung
        '
        Me.Button_Teilabrechnung.BackColor = System.Drawing.Color.White
        Me.Button_Teilabrechnung.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_Teilabrechnung.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_Teilabrechnung.Location = New System.Drawing.Point(0, 1060)
        Me.Button_Teilabrechnung.Name = "Button_Teilabrechnung"
        Me.Button_Teilabrechnung.Size = New System.Drawing.Size(360, 120)
        Me.Button_Teilabrechnung.TabIndex = 43
        Me.Button_Teilabrechnung.Text = "Teilabrechnung"
        Me.Button_Teilabrechnung.UseVisualStyleBackColor = False
        '
        'Button_abbrechenSplitt
        '
        Me.Button_abbrechenSplitt.BackColor = System.Drawing.Color.White
        Me.Button_abbrechenSplitt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_abbrechenSplitt.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_abbrechenSplitt.Location = New System.Drawing.Point(360, 1060)
        Me.Button_abbrechenSplitt.Name = "Button_abbrechenSplitt"
        Me.Button_abbrechenSplitt.Size = New System.Drawing.Size(360, 120)
        Me.Button_abbrechenSplitt.TabIndex = 44
        Me.Button_abbrechenSplitt.Text = "zurück"
        Me.Button_abbrechenSplitt.UseVisualStyleBackColor = False
        '
        'Panel_Aenderungen
        '
        Me.Panel_Aenderungen.BackColor = System.Drawing.Color.White
        Me.Panel_Aenderungen.Controls.Add(Me.Label2)
        Me.Panel_Aenderungen.Controls.Add(Me.ComboBox_Sitzplatz)
        Me.Panel_Aenderungen.Controls.Add(Me.Label3)
        Me.Panel_Aenderungen.Controls.Add(Me.ComboBox_Gangfolge)
        Me.Panel_Aenderungen.Controls.Add(Me.Label4)
        Me.Panel_Aenderungen.Controls.Add(Me.TextBox_Zusatztext)
        Me.Panel_Aenderungen.Controls.Add(Me.ListBox_Modifikationen)
        Me.Panel_Aenderungen.Controls.Add(Me.btn_mit)
        Me.Panel_Aenderungen.Controls.Add(Me.btn_ohne)
        Me.Panel_Aenderungen.Controls.Add(Me.btn_mehr)
        Me.Panel_Aenderungen.Controls.Add(Me.btn_weniger)
        Me.Panel_Aenderungen.Controls.Add(Me.btn_alle)
        Me.Panel_Aenderungen.Controls.Add(Me.btn_Spezifisch)
        Me.Panel_Aenderungen.Controls.Add(Me.btn_Handschriftlich)
        Me.Panel_Aenderungen.Controls.Add(Me.btn_Menge)
        Me.Panel_Aenderungen.Controls.Add(Me.btn_Preisaenderung)
        Me.Panel_Aenderungen.Controls.Add(Me.btn_AenderungAbbrechen)
        Me.Panel_Aenderungen.Location = New System.Drawing.Point(0, 488)
        Me.Panel_Aenderungen.Name = "Panel_Aenderungen"
        Me.Panel_Aenderungen.Size = New System.Drawing.Size(720, 792)
        Me.Panel_Aenderungen.TabIndex = 45
        Me.Panel_Aenderungen.Visible = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(5, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 40)
        Me.Label2.TabIndex = 46
        Me.Label2.Text = "Platz"
        '
        'ComboBox_Sitzplatz
        '
        Me.ComboBox_Sitzplatz.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_Sitzplatz.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.ComboBox_Sitzplatz.Location = New System.Drawing.Point(105, 5)
        Me.ComboBox_Sitzplatz.Name = "ComboBox_Sitzplatz"
        Me.ComboBox_Sitzplatz.Size = New System.Drawing.Size(120, 40)
        Me.ComboBox_Sitzplatz.TabIndex = 47
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(240, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 40)
        Me.Label3.TabIndex = 48
        Me.Label3.Text = "Gang"
        '
        'ComboBox_Gangfolge
        '
        Me.ComboBox_Gangfolge.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_Gangfolge.Location = New System.Drawing.Point(330, 5)
        Me.ComboBox_Gangfolge.Name = "ComboBox_Gangfolge"
        Me.ComboBox_Gangfolge.Size = New System.Drawing.Size(385, 40)
        Me.ComboBox_Gangfolge.TabIndex = 49
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(5, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 40)
        Me.Label4.TabIndex = 50
        Me.Label4.Text = "Text"
        '
        'TextBox_Zusatztext
        '
        Me.TextBox_Zusatztext.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_Zusatztext.Location = New System.Drawing.Point(105, 55)
        Me.TextBox_Zusatztext.Name = "TextBox_Zusatztext"
        Me.TextBox_Zusatztext.Size = New System.Drawing.Size(610, 40)
        Me.TextBox_Zusatztext.TabIndex = 51
        '
        'ListBox_Modifikationen
        '
        Me.ListBox_Modifikationen.Font = New System.Drawing.Font("Tahoma", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox_Modifikationen.Location = New System.Drawing.Point(5, 105)
        Me.ListBox_Modifikationen.Name = "ListBox_Modifikationen"
        Me.ListBox_Modifikationen.Size = New System.Drawing.Size(470, 580)
        Me.ListBox_Modifikationen.TabIndex = 52
        '
        'btn_mit
        '
        Me.btn_mit.BackColor = System.Drawing.Color.White
        Me.btn_mit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_mit.Location = New System.Drawing.Point(480, 105)
        Me.btn_mit.Name = "btn_mit"
        Me.btn_mit.Size = New System.Drawing.Size(235, 78)
        Me.btn_mit.TabIndex = 53
        Me.btn_mit.Text = "mit"
        Me.btn_mit.UseVisualStyleBackColor = False
        '
        'btn_ohne
        '
        Me.btn_ohne.BackColor = System.Drawing.Color.White
        Me.btn_ohne.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_ohne.Location = New System.Drawing.Point(480, 188)
        Me.btn_ohne.Name = "btn_ohne"
        Me.btn_ohne.Size = New System.Drawing.Size(235, 78)
        Me.btn_ohne.TabIndex = 54
        Me.btn_ohne.Text = "ohne"
        Me.btn_ohne.UseVisualStyleBackColor = False
        '
        'btn_mehr
        '
        Me.btn_mehr.BackColor = System.Drawing.Color.White
        Me.btn_mehr.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_mehr.Location = New System.Drawing.Point(480, 271)
        Me.btn_mehr.Name = "btn_mehr"
        Me.btn_mehr.Size = New System.Drawing.Size(235, 78)
        Me.btn_mehr.TabIndex = 55
        Me.btn_mehr.Text = "mehr"
        Me.btn_mehr.UseVisualStyleBackColor = False
        '
        'btn_weniger
        '
        Me.btn_weniger.BackColor = System.Drawing.Color.White
        Me.btn_weniger.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_weniger.Location = New System.Drawing.Point(480, 354)
        Me.btn_weniger.Name = "btn_weniger"
        Me.btn_weniger.Size = New System.Drawing.Size(235, 78)
        Me.btn_weniger.TabIndex = 56
        Me.btn_weniger.Text = "weniger"
        Me.btn_weniger.UseVisualStyleBackColor = False
        '
        'btn_alle
        '
        Me.btn_alle.BackColor = System.Drawing.Color.White
        Me.btn_alle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_alle.Location = New System.Drawing.Point(480, 437)
        Me.btn_alle.Name = "btn_alle"
        Me.btn_alle.Size = New System.Drawing.Size(235, 78)
        Me.btn_alle.TabIndex = 57
        Me.btn_alle.Text = "alle"
        Me.btn_alle.UseVisualStyleBackColor = False
        '
        'btn_Spezifisch
        '
        Me.btn_Spezifisch.BackColor = System.Drawing.Color.White
        Me.btn_Spezifisch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Spezifisch.Location = New System.Drawing.Point(480, 520)
        Me.btn_Spezifisch.Name = "btn_Spezifisch"
        Me.btn_Spezifisch.Size = New System.Drawing.Size(235, 78)
        Me.btn_Spezifisch.TabIndex = 58
        Me.btn_Spezifisch.Text = "spezifisch"
        Me.btn_Spezifisch.UseVisualStyleBackColor = False
        '
        'btn_Handschriftlich
        '
        Me.btn_Handschriftlich.BackColor = System.Drawing.Color.White
        Me.btn_Handschriftlich.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Handschriftlich.Location = New System.Drawing.Point(480, 603)
        Me.btn_Handschriftlich.Name = "btn_Handschriftlich"
        Me.btn_Handschriftlich.Size = New System.Drawing.Size(235, 78)
        Me.btn_Handschriftlich.TabIndex = 59
        Me.btn_Handschriftlich.Text = "Handschrift"
        Me.btn_Handschriftlich.UseVisualStyleBackColor = False
        '
        'btn_Menge
        '
        Me.btn_Menge.BackColor = System.Drawing.Color.White
        Me.btn_Menge.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Menge.Location = New System.Drawing.Point(0, 700)
        Me.btn_Menge.Name = "btn_Menge"
        Me.btn_Menge.Size = New System.Drawing.Size(240, 90)
        Me.btn_Menge.TabIndex = 60
        Me.btn_Menge.Text = "Menge"
        Me.btn_Menge.UseVisualStyleBackColor = False
        '
        'btn_Preisaenderung
        '
        Me.btn_Preisaenderung.BackColor = System.Drawing.Color.White
        Me.btn_Preisaenderung.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Preisaenderung.Location = New System.Drawing.Point(240, 700)
        Me.btn_Preisaenderung.Name = "btn_Preisaenderung"
        Me.btn_Preisaenderung.Size = New System.Drawing.Size(240, 90)
        Me.btn_Preisaenderung.TabIndex = 61
        Me.btn_Preisaenderung.Text = "Preis"
        Me.btn_Preisaenderung.UseVisualStyleBackColor = False
        '
        'btn_AenderungAbbrechen
        '
        Me.btn_AenderungAbbrechen.BackColor = System.Drawing.Color.White
        Me.btn_AenderungAbbrechen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_AenderungAbbrechen.Location = New System.Drawing.Point(480, 700)
        Me.btn_AenderungAbbrechen.Name = "btn_AenderungAbbrechen"
        Me.btn_AenderungAbbrechen.Size = New System.Drawing.Size(240, 90)
        Me.btn_AenderungAbbrechen.TabIndex = 62
        Me.btn_AenderungAbbrechen.Text = "Übernehmen"
        Me.btn_AenderungAbbrechen.UseVisualStyleBackColor = False
        '
        'Panel_Sitzplatz
        '
        Me.Panel_Sitzplatz.BackColor = System.Drawing.Color.White
        Me.Panel_Sitzplatz.Controls.Add(Me.Label1)
        Me.Panel_Sitzplatz.Controls.Add(Me.btn_Platz0)
        Me.Panel_Sitzplatz.Controls.Add(Me.btn_Platz1)
        Me.Panel_Sitzplatz.Controls.Add(Me.btn_Platz2)
        Me.Panel_Sitzplatz.Controls.Add(Me.btn_Platz3)
        Me.Panel_Sitzplatz.Controls.Add(Me.btn_Platz4)
        Me.Panel_Sitzplatz.Controls.Add(Me.btn_Platz5)
        Me.Panel_Sitzplatz.Controls.Add(Me.btn_Platz6)
        Me.Panel_Sitzplatz.Controls.Add(Me.btn_Platz7)
        Me.Panel_Sitzplatz.Controls.Add(Me.btn_Platz8)
        Me.Panel_Sitzplatz.Controls.Add(Me.btn_Platz9)
        Me.Panel_Sitzplatz.Controls.Add(Me.btn_Platz10)
        Me.Panel_Sitzplatz.Controls.Add(Me.btn_AlleZeigen)
        Me.Panel_Sitzplatz.Location = New System.Drawing.Point(0, 488)
        Me.Panel_Sitzplatz.Name = "Panel_Sitzplatz"
        Me.Panel_Sitzplatz.Size = New System.Drawing.Size(720, 792)
        Me.Panel_Sitzplatz.TabIndex = 63
        Me.Panel_Sitzplatz.Visible = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 18!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(720, 72)
        Me.Label1.TabIndex = 64
        Me.Label1.Text = "Sitzplatz wählen"
        Me.Label1.Tag = ""
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_Platz0
        '
        Me.btn_Platz0.BackColor = System.Drawing.Color.White
        Me.btn_Platz0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Platz0.Font = New System.Drawing.Font("Tahoma", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Platz0.Location = New System.Drawing.Point(0, 72)
        Me.btn_Platz0.Name = "btn_Platz0"
        Me.btn_Platz0.Size = New System.Drawing.Size(360, 120)
        Me.btn_Platz0.TabIndex = 65
        Me.btn_Platz0.Text = "Platz 0"
        Me.btn_Platz0.Tag = "0"
        Me.btn_Platz0.UseVisualStyleBackColor = False
        '
        'btn_Platz1
        '
        Me.btn_Platz1.BackColor = System.Drawing.Color.White
        Me.btn_Platz1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Platz1.Font = New System.Drawing.Font("Tahoma", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Platz1.Location = New System.Drawing.Point(360, 72)
        Me.btn_Platz1.Name = "btn_Platz1"
        Me.btn_Platz1.Size = New System.Drawing.Size(360, 120)
        Me.btn_Platz1.TabIndex = 66
        Me.btn_Platz1.Text = "Platz 1"
        Me.btn_Platz1.Tag = "1"
        Me.btn_Platz1.UseVisualStyleBackColor = False
        '
        'btn_Platz2
        '
        Me.btn_Platz2.BackColor = System.Drawing.Color.White
        Me.btn_Platz2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Platz2.Font = New System.Drawing.Font("Tahoma", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Platz2.Location = New System.Drawing.Point(0, 192)
        Me.btn_Platz2.Name = "btn_Platz2"
        Me.btn_Platz2.Size = New System.Drawing.Size(360, 120)
        Me.btn_Platz2.TabIndex = 67
        Me.btn_Platz2.Text = "Platz 2"
        Me.btn_Platz2.Tag = "2"
        Me.btn_Platz2.UseVisualStyleBackColor = False
        '
        'btn_Platz3
        '
        Me.btn_Platz3.BackColor = System.Drawing.Color.White
        Me.btn_Platz3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Platz3.Font = New System.Drawing.Font("Tahoma", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Platz3.Location = New System.Drawing.Point(360, 192)
        Me.btn_Platz3.Name = "btn_Platz3"
        Me.btn_Platz3.Size = New System.Drawing.Size(360, 120)
        Me.btn_Platz3.TabIndex = 68
        Me.btn_Platz3.Text = "Platz 3"
        Me.btn_Platz3.Tag = "3"
        Me.btn_Platz3.UseVisualStyleBackColor = False
        '
        'btn_Platz4
        '
        Me.btn_Platz4.BackColor = System.Drawing.Color.White
        Me.btn_Platz4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Platz4.Font = New System.Drawing.Font("Tahoma", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Platz4.Location = New System.Drawing.Point(0, 312)
        Me.btn_Platz4.Name = "btn_Platz4"
        Me.btn_Platz4.Size = New System.Drawing.Size(360, 120)
        Me.btn_Platz4.TabIndex = 69
        Me.btn_Platz4.Text = "Platz 4"
        Me.btn_Platz4.Tag = "4"
        Me.btn_Platz4.UseVisualStyleBackColor = False
        '
        'btn_Platz5
        '
        Me.btn_Platz5.BackColor = System.Drawing.Color.White
        Me.btn_Platz5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Platz5.Font = New System.Drawing.Font("Tahoma", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Platz5.Location = New System.Drawing.Point(360, 312)
        Me.btn_Platz5.Name = "btn_Platz5"
        Me.btn_Platz5.Size = New System.Drawing.Size(360, 120)
        Me.btn_Platz5.TabIndex = 70
        Me.btn_Platz5.Text = "Platz 5"
        Me.btn_Platz5.Tag = "5"
        Me.btn_Platz5.UseVisualStyleBackColor = False
        '
        'btn_Platz6
        '
        Me.btn_Platz6.BackColor = System.Drawing.Color.White
        Me.btn_Platz6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Platz6.Font = New System.Drawing.Font("Tahoma", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Platz6.Location = New System.Drawing.Point(0, 432)
        Me.btn_Platz6.Name = "btn_Platz6"
        Me.btn_Platz6.Size = New System.Drawing.Size(360, 120)
        Me.btn_Platz6.TabIndex = 71
        Me.btn_Platz6.Text = "Platz 6"
        Me.btn_Platz6.Tag = "6"
        Me.btn_Platz6.UseVisualStyleBackColor = False
        '
        'btn_Platz7
        '
        Me.btn_Platz7.BackColor = System.Drawing.Color.White
        Me.btn_Platz7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Platz7.Font = New System.Drawing.Font("Tahoma", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Platz7.Location = New System.Drawing.Point(360, 432)
        Me.btn_Platz7.Name = "btn_Platz7"
        Me.btn_Platz7.Size = New System.Drawing.Size(360, 120)
        Me.btn_Platz7.TabIndex = 72
        Me.btn_Platz7.Text = "Platz 7"
        Me.btn_Platz7.Tag = "7"
        Me.btn_Platz7.UseVisualStyleBackColor = False
        '
        'btn_Platz8
        '
        Me.btn_Platz8.BackColor = System.Drawing.Color.White
        Me.btn_Platz8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Platz8.Font = New System.Drawing.Font("Tahoma", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Platz8.Location = New System.Drawing.Point(0, 552)
        Me.btn_Platz8.Name = "btn_Platz8"
        Me.btn_Platz8.Size = New System.Drawing.Size(360, 120)
        Me.btn_Platz8.TabIndex = 73
        Me.btn_Platz8.Text = "Platz 8"
        Me.btn_Platz8.Tag = "8"
        Me.btn_Platz8.UseVisualStyleBackColor = False
        '
        'btn_Platz9
        '
        Me.btn_Platz9.BackColor = System.Drawing.Color.White
        Me.btn_Platz9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Platz9.Font = New System.Drawing.Font("Tahoma", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Platz9.Location = New System.Drawing.Point(360, 552)
        Me.btn_Platz9.Name = "btn_Platz9"
        Me.btn_Platz9.Size = New System.Drawing.Size(360, 120)
        Me.btn_Platz9.TabIndex = 74
        Me.btn_Platz9.Text = "Platz 9"
        Me.btn_Platz9.Tag = "9"
        Me.btn_Platz9.UseVisualStyleBackColor = False
        '
        'btn_Platz10
        '
        Me.btn_Platz10.BackColor = System.Drawing.Color.White
        Me.btn_Platz10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Platz10.Font = New System.Drawing.Font("Tahoma", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Platz10.Location = New System.Drawing.Point(0, 672)
        Me.btn_Platz10.Name = "btn_Platz10"
        Me.btn_Platz10.Size = New System.Drawing.Size(360, 120)
        Me.btn_Platz10.TabIndex = 75
        Me.btn_Platz10.Text = "Platz 10"
        Me.btn_Platz10.Tag = "10"
        Me.btn_Platz10.UseVisualStyleBackColor = False
        '
        'btn_AlleZeigen
        '
        Me.btn_AlleZeigen.BackColor = System.Drawing.Color.White
        Me.btn_AlleZeigen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_AlleZeigen.Font = New System.Drawing.Font("Tahoma", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_AlleZeigen.Location = New System.Drawing.Point(360, 672)
        Me.btn_AlleZeigen.Name = "btn_AlleZeigen"
        Me.btn_AlleZeigen.Size = New System.Drawing.Size(360, 120)
        Me.btn_AlleZeigen.TabIndex = 76
        Me.btn_AlleZeigen.Text = "Alle Plätze"
        Me.btn_AlleZeigen.Tag = ""
        Me.btn_AlleZeigen.UseVisualStyleBackColor = False
        '
        'Panel_Fernabruf
        '
        Me.Panel_Fernabruf.BackColor = System.Drawing.Color.White
        Me.Panel_Fernabruf.Controls.Add(Me.Label_Abruf)
        Me.Panel_Fernabruf.Controls.Add(Me.ListBox_Fernabruf)
        Me.Panel_Fernabruf.Controls.Add(Me.btn_annoncieren)
        Me.Panel_Fernabruf.Controls.Add(Me.btn_Fernabrufexit)
        Me.Panel_Fernabruf.Location = New System.Drawing.Point(0, 488)
        Me.Panel_Fernabruf.Name = "Panel_Fernabruf"
        Me.Panel_Fernabruf.Size = New System.Drawing.Size(720, 774)
        Me.Panel_Fernabruf.TabIndex = 77
        Me.Panel_Fernabruf.Visible = False
        '
        'Label_Abruf
        '
        Me.Label_Abruf.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Abruf.Location = New System.Drawing.Point(0, 0)
        Me.Label_Abruf.Name = "Label_Abruf"
        Me.Label_Abruf.Size = New System.Drawing.Size(720, 50)
        Me.Label_Abruf.TabIndex = 78
        Me.Label_Abruf.Text = "Ferndisplay abrufen"
        '
        'ListBox_Fernabruf
        '
        Me.ListBox_Fernabruf.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox_Fernabruf.Location = New System.Drawing.Point(0, 50)
        Me.ListBox_Fernabruf.Name = "ListBox_Fernabruf"
        Me.ListBox_Fernabruf.Size = New System.Drawing.Size(720, 600)
        Me.ListBox_Fernabruf.TabIndex = 79
        '
        'btn_annoncieren
        '
        Me.btn_annoncieren.BackColor = System.Drawing.Color.White
        Me.btn_annoncieren.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_annoncieren.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_annoncieren.Location = New System.Drawing.Point(0, 660)
        Me.btn_annoncieren.Name = "btn_annoncieren"
        Me.btn_annoncieren.Size = New System.Drawing.Size(360, 110)
        Me.btn_annoncieren.TabIndex = 80
        Me.btn_annoncieren.Text = "abrufen"
        Me.btn_annoncieren.UseVisualStyleBackColor = False
        '
        'btn_Fernabrufexit
        '
        Me.btn_Fernabrufexit.BackColor = System.Drawing.Color.White
        Me.btn_Fernabrufexit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Fernabrufexit.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Fernabrufexit.Location = New System.Drawing.Point(360, 660)
        Me.btn_Fernabrufexit.Name = "btn_Fernabrufexit"
        Me.btn_Fernabrufexit.Size = New System.Drawing.Size(360, 110)
        Me.btn_Fernabrufexit.TabIndex = 81
        Me.btn_Fernabrufexit.Text = "zurück"
        Me.btn_Fernabrufexit.UseVisualStyleBackColor = False
        '
        'Panel_Allergiker
        '
        Me.Panel_Allergiker.BackColor = System.Drawing.Color.White
        Me.Panel_Allergiker.Controls.Add(Me.Label5)
        Me.Panel_Allergiker.Controls.Add(Me.ComboBox_Allergiker1)
        Me.Panel_Allergiker.Controls.Add(Me.ComboBox_Allergiker2)
        Me.Panel_Allergiker.Controls.Add(Me.ListBox_Allergiker)
        Me.Panel_Allergiker.Controls.Add(Me.btn_allergikerAbbrechen)
        Me.Panel_Allergiker.Location = New System.Drawing.Point(0, 488)
        Me.Panel_Allergiker.Name = "Panel_Allergiker"
        Me.Panel_Allergiker.Size = New System.Drawing.Size(720, 774)
        Me.Panel_Allergiker.TabIndex = 82
        Me.Panel_Allergiker.Visible = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(720, 50)
        Me.Label5.TabIndex = 83
        Me.Label5.Text = "Artikel ohne Allergen:"
        '
        'ComboBox_Allergiker1
        '
        Me.ComboBox_Allergiker1.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_Allergiker1.Location = New System.Drawing.Point(0, 55)
        Me.ComboBox_Allergiker1.Name = "ComboBox_Allergiker1"
        Me.ComboBox_Allergiker1.Size = New System.Drawing.Size(355, 40)
        Me.ComboBox_Allergiker1.TabIndex = 84
        '
        'ComboBox_Allergiker2
        '
        Me.ComboBox_Allergiker2.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox_Allergiker2.Location = New System.Drawing.Point(365, 55)
        Me.ComboBox_Allergiker2.Name = "ComboBox_Allergiker2"
        Me.ComboBox_Allergiker2.Size = New System.Drawing.Size(355, 40)
        Me.ComboBox_Allergiker2.TabIndex = 85
        '
        'ListBox_Allergiker
        '
        Me.ListBox_Allergiker.Font = New System.Drawing.Font("Tahoma", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox_Allergiker.Location = New System.Drawing.Point(0, 110)
        Me.ListBox_Allergiker.Name = "ListBox_Allergiker"
        Me.ListBox_Allergiker.Size = New System.Drawing.Size(720, 540)
        Me.ListBox_Allergiker.TabIndex = 86
        '
        'btn_allergikerAbbrechen
        '
        Me.btn_allergikerAbbrechen.BackColor = System.Drawing.Color.White
        Me.btn_allergikerAbbrechen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_allergikerAbbrechen.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_allergikerAbbrechen.Location = New System.Drawing.Point(0, 660)
        Me.btn_allergikerAbbrechen.Name = "btn_allergikerAbbrechen"
        Me.btn_allergikerAbbrechen.Size = New System.Drawing.Size(720, 110)
        Me.btn_allergikerAbbrechen.TabIndex = 87
        Me.btn_allergikerAbbrechen.Text = "zurück"
        Me.btn_allergikerAbbrechen.UseVisualStyleBackColor = False
        '
        'ListBox_Artikel
        '
        Me.ListBox_Artikel.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox_Artikel.Location = New System.Drawing.Point(0, 488)
        Me.ListBox_Artikel.Name = "ListBox_Artikel"
        Me.ListBox_Artikel.Size = New System.Drawing.Size(720, 792)
        Me.ListBox_Artikel.TabIndex = 88
        Me.ListBox_Artikel.Visible = False
        '
        'Panel_Titel
        '
        Me.Panel_Titel.BackColor = System.Drawing.Color.White
        Me.Panel_Titel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Titel.Controls.Add(Me.Panel_sendenempfangen)
        Me.Panel_Titel.Controls.Add(Me.PictureBox1)
        Me.Panel_Titel.Controls.Add(Me.PictureBox4)
        Me.Panel_Titel.Controls.Add(Me.lbl_Titel)
        Me.Panel_Titel.Location = New System.Drawing.Point(0, 0)
        Me.Panel_Titel.Name = "Panel_Titel"
        Me.Panel_Titel.Size = New System.Drawing.Size(720, 90)
        Me.Panel_Titel.TabIndex = 89
        '
        'Panel_sendenempfangen
        '
        Me.Panel_sendenempfangen.BackColor = System.Drawing.Color.White
        Me.Panel_sendenempfangen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_sendenempfangen.Controls.Add(Me.Label10)
        Me.Panel_sendenempfangen.Controls.Add(Me.Label11)
        Me.Panel_sendenempfangen.Controls.Add(Me.lbl_timeout)
        Me.Panel_sendenempfangen.Controls.Add(Me.PictureBox3)
        Me.Panel_sendenempfangen.ForeColor = System.Drawing.Color.ForestGreen
        Me.Panel_sendenempfangen.Location = New System.Drawing.Point(540, 8)
        Me.Panel_sendenempfangen.Name = "Panel_sendenempfangen"
        Me.Panel_sendenempfangen.Size = New System.Drawing.Size(175, 73)
        Me.Panel_sendenempfangen.TabIndex = 90
        Me.Panel_sendenempfangen.Visible = False
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(7, 7)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(163, 18)
        Me.Label10.TabIndex = 91
        Me.Label10.Text = "TCP Kommunikation"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(92, 28)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(65, 18)
        Me.Label11.TabIndex = 92
        Me.Label11.Text = "Timeout"
        '
        'lbl_timeout
        '
        Me.lbl_timeout.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_timeout.Location = New System.Drawing.Point(92, 45)
        Me.lbl_timeout.Name = "lbl_timeout"
        Me.lbl_timeout.Size = New System.Drawing.Size(65, 18)
        Me.lbl_timeout.TabIndex = 93
        Me.lbl_timeout.Text = "15000 ms"
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.White
        Me.PictureBox3.Location = New System.Drawing.Point(36, 28)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(50, 35)
        Me.PictureBox3.TabIndex = 94
        Me.PictureBox3.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Silver
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(5, 5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(78, 78)
        Me.PictureBox1.TabIndex = 95
        Me.PictureBox1.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.White
        Me.PictureBox4.Location = New System.Drawing.Point(640, 5)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(75, 78)
        Me.PictureBox4.TabIndex = 96
        Me.PictureBox4.TabStop = False
        '
        'lbl_Titel
        '
        Me.lbl_Titel.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Titel.Location = New System.Drawing.Point(90, 0)
        Me.lbl_Titel.Name = "lbl_Titel"
        Me.lbl_Titel.Size = New System.Drawing.Size(545, 88)
        Me.lbl_Titel.TabIndex = 97
        Me.lbl_Titel.Text = ""
        Me.lbl_Titel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ListBox_Buchung
        '
        Me.ListBox_Buchung.Font = New System.Drawing.Font("Courier New", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox_Buchung.Location = New System.Drawing.Point(0, 90)
        Me.ListBox_Buchung.Name = "ListBox_Buchung"
        Me.ListBox_Buchung.Size = New System.Drawing.Size(720, 292)
        Me.ListBox_Buchung.TabIndex = 98
        '
        'btn_modifikation
        '
        Me.btn_modifikation.BackColor = System.Drawing.Color.White
        Me.btn_modifikation.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_modifikation.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_modifikation.Location = New System.Drawing.Point(0, 382)
        Me.btn_modifikation.Name = "btn_modifikation"
        Me.btn_modifikation.Size = New System.Drawing.Size(181, 53)
        Me.btn_modifikation.TabIndex = 99
        Me.btn_modifikation.Text = "Änderung"
        Me.btn_modifikation.UseVisualStyleBackColor = False
        '
        'btn_Storno
        '
        Me.btn_Storno.BackColor = System.Drawing.Color.White
        Me.btn_Storno.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Storno.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Storno.Location = New System.Drawing.Point(181, 382)
        Me.btn_Storno.Name = "btn_Storno"
        Me.btn_Storno.Size = New System.Drawing.Size(180, 53)
        Me.btn_Storno.TabIndex = 100
        Me.btn_Storno.Text = "Storno"
        Me.btn_Storno.UseVisualStyleBackColor = False
        '
        'btn_Plus
        '
        Me.btn_Plus.BackColor = System.Drawing.Color.White
        Me.btn_Plus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Plus.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Plus.Location = New System.Drawing.Point(361, 382)
        Me.btn_Plus.Name = "btn_Plus"
        Me.btn_Plus.Size = New System.Drawing.Size(180, 53)
        Me.btn_Plus.TabIndex = 101
        Me.btn_Plus.Text = "+1"
        Me.btn_Plus.UseVisualStyleBackColor = False
        '
        'btn_tischsplitten
        '
        Me.btn_tischsplitten.BackColor = System.Drawing.Color.White
        Me.btn_tischsplitten.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_tischsplitten.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_tischsplitten.Location = New System.Drawing.Point(541, 382)
        Me.btn_tischsplitten.Name = "btn_tischsplitten"
        Me.btn_tischsplitten.Size = New System.Drawing.Size(179, 53)
        Me.btn_tischsplitten.TabIndex = 102
        Me.btn_tischsplitten.Text = "Splitten"
        Me.btn_tischsplitten.UseVisualStyleBackColor = False
        '
        'btn_Ebene1
        '
        Me.btn_Ebene1.BackColor = System.Drawing.Color.White
        Me.btn_Ebene1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Ebene1.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Ebene1.Location = New System.Drawing.Point(0, 435)
        Me.btn_Ebene1.Name = "btn_Ebene1"
        Me.btn_Ebene1.Size = New System.Drawing.Size(120, 53)
        Me.btn_Ebene1.TabIndex = 103
        Me.btn_Ebene1.Text = "Ebene 1"
        Me.btn_Ebene1.UseVisualStyleBackColor = False
        '
        'btn_Ebene2
        '
        Me.btn_Ebene2.BackColor = System.Drawing.Color.White
        Me.btn_Ebene2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Ebene2.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Ebene2.Location = New System.Drawing.Point(120, 435)
        Me.btn_Ebene2.Name = "btn_Ebene2"
        Me.btn_Ebene2.Size = New System.Drawing.Size(120, 53)
        Me.btn_Ebene2.TabIndex = 104
        Me.btn_Ebene2.Text = "Ebene 2"
        Me.btn_Ebene2.UseVisualStyleBackColor = False
        '
        'btn_Ebene3
        '
        Me.btn_Ebene3.BackColor = System.Drawing.Color.White
        Me.btn_Ebene3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Ebene3.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Ebene3.Location = New System.Drawing.Point(240, 435)
        Me.btn_Ebene3.Name = "btn_Ebene3"
        Me.btn_Ebene3.Size = New System.Drawing.Size(120, 53)
        Me.btn_Ebene3.TabIndex = 105
        Me.btn_Ebene3.Text = "Ebene 3"
        Me.btn_Ebene3.UseVisualStyleBackColor = False
        '
        'btn_Ebene4
        '
        Me.btn_Ebene4.BackColor = System.Drawing.Color.White
        Me.btn_Ebene4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Ebene4.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Ebene4.Location = New System.Drawing.Point(360, 435)
        Me.btn_Ebene4.Name = "btn_Ebene4"
        Me.btn_Ebene4.Size = New System.Drawing.Size(120, 53)
        Me.btn_Ebene4.TabIndex = 106
        Me.btn_Ebene4.Text = "Ebene 4"
        Me.btn_Ebene4.UseVisualStyleBackColor = False
        '
        'btn_fertig
        '
        Me.btn_fertig.BackColor = System.Drawing.Color.LightGreen
        Me.btn_fertig.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_fertig.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_fertig.Location = New System.Drawing.Point(480, 435)
        Me.btn_fertig.Name = "btn_fertig"
        Me.btn_fertig.Size = New System.Drawing.Size(120, 53)
        Me.btn_fertig.TabIndex = 107
        Me.btn_fertig.Text = "Fertig"
        Me.btn_fertig.UseVisualStyleBackColor = False
        '
        'btn_abbrechen
        '
        Me.btn_abbrechen.BackColor = System.Drawing.Color.LightPink
        Me.btn_abbrechen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_abbrechen.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_abbrechen.Location = New System.Drawing.Point(600, 435)
        Me.btn_abbrechen.Name = "btn_abbrechen"
        Me.btn_abbrechen.Size = New System.Drawing.Size(120, 53)
        Me.btn_abbrechen.TabIndex = 108
        Me.btn_abbrechen.Text = "Abbrechen"
        Me.btn_abbrechen.UseVisualStyleBackColor = False
        '
        'Panel_Touchtasten
        '
        Me.Panel_Touchtasten.BackColor = System.Drawing.Color.White
        Me.Panel_Touchtasten.Controls.Add(Me.btn18)
        Me.Panel_Touchtasten.Controls.Add(Me.btn17)
        Me.Panel_Touchtasten.Controls.Add(Me.btn16)
        Me.Panel_Touchtasten.Controls.Add(Me.btn15)
        Me.Panel_Touchtasten.Controls.Add(Me.btn14)
        Me.Panel_Touchtasten.Controls.Add(Me.btn13)
        Me.Panel_Touchtasten.Controls.Add(Me.btn12)
        Me.Panel_Touchtasten.Controls.Add(Me.btn11)
        Me.Panel_Touchtasten.Controls.Add(Me.btn10)
        Me.Panel_Touchtasten.Controls.Add(Me.btn9)
        Me.Panel_Touchtasten.Controls.Add(Me.btn8)
        Me.Panel_Touchtasten.Controls.Add(Me.btn7)
        Me.Panel_Touchtasten.Controls.Add(Me.btn6)
        Me.Panel_Touchtasten.Controls.Add(Me.btn5)
        Me.Panel_Touchtasten.Controls.Add(Me.btn4)
        Me.Panel_Touchtasten.Controls.Add(Me.btn3)
        Me.Panel_Touchtasten.Controls.Add(Me.btn2)
        Me.Panel_Touchtasten.Controls.Add(Me.btn1)
        Me.Panel_Touchtasten.Location = New System.Drawing.Point(0, 488)
        Me.Panel_Touchtasten.Name = "Panel_Touchtasten"
        Me.Panel_Touchtasten.Size = New System.Drawing.Size(720, 792)
        Me.Panel_Touchtasten.TabIndex = 109
        '
        'btn18
        '
        Me.btn18.BackColor = System.Drawing.Color.White
        Me.btn18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn18.Font = New System.Drawing.Font("Tahoma", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn18.Location = New System.Drawing.Point(360, 704)
        Me.btn18.Name = "btn18"
        Me.btn18.Size = New System.Drawing.Size(360, 88)
        Me.btn18.TabIndex = 110
        Me.btn18.Text = ""
        Me.btn18.Tag = "18"
        Me.btn18.UseVisualStyleBackColor = False
        '
        'btn17
        '
        Me.btn17.BackColor = System.Drawing.Color.White
        Me.btn17.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn17.Font = New System.Drawing.Font("Tahoma", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn17.Location = New System.Drawing.Point(0, 704)
        Me.btn17.Name = "btn17"
        Me.btn17.Size = New System.Drawing.Size(360, 88)
        Me.btn17.TabIndex = 111
        Me.btn17.Text = ""
        Me.btn17.Tag = "17"
        Me.btn17.UseVisualStyleBackColor = False
        '
        'btn16
        '
        Me.btn16.BackColor = System.Drawing.Color.White
        Me.btn16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn16.Font = New System.Drawing.Font("Tahoma", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn16.Location = New System.Drawing.Point(360, 616)
        Me.btn16.Name = "btn16"
        Me.btn16.Size = New System.Drawing.Size(360, 88)
        Me.btn16.TabIndex = 112
        Me.btn16.Text = ""
        Me.btn16.Tag = "16"
        Me.btn16.UseVisualStyleBackColor = False
        '
        'btn15
        '
        Me.btn15.BackColor = System.Drawing.Color.White
        Me.btn15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn15.Font = New System.Drawing.Font("Tahoma", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn15.Location = New System.Drawing.Point(0, 616)
        Me.btn15.Name = "btn15"
        Me.btn15.Size = New System.Drawing.Size(360, 88)
        Me.btn15.TabIndex = 113
        Me.btn15.Text = ""
        Me.btn15.Tag = "15"
        Me.btn15.UseVisualStyleBackColor = False
        '
        'btn14
        '
        Me.btn14.BackColor = System.Drawing.Color.White
        Me.btn14.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn14.Font = New System.Drawing.Font("Tahoma", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn14.Location = New System.Drawing.Point(360, 528)
        Me.btn14.Name = "btn14"
        Me.btn14.Size = New System.Drawing.Size(360, 88)
        Me.btn14.TabIndex = 114
        Me.btn14.Text = ""
        Me.btn14.Tag = "14"
        Me.btn14.UseVisualStyleBackColor = False
        '
        'btn13
        '
        Me.btn13.BackColor = System.Drawing.Color.White
        Me.btn13.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn13.Font = New System.Drawing.Font("Tahoma", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn13.Location = New System.Drawing.Point(0, 528)
        Me.btn13.Name = "btn13"
        Me.btn13.Size = New System.Drawing.Size(360, 88)
        Me.btn13.TabIndex = 115
        Me.btn13.Text = ""
        Me.btn13.Tag = "13"
        Me.btn13.UseVisualStyleBackColor = False
        '
        'btn12
        '
        Me.btn12.BackColor = System.Drawing.Color.White
        Me.btn12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn12.Font = New System.Drawing.Font("Tahoma", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn12.Location = New System.Drawing.Point(360, 440)
        Me.btn12.Name = "btn12"
        Me.btn12.Size = New System.Drawing.Size(360, 88)
        Me.btn12.TabIndex = 116
        Me.btn12.Text = ""
        Me.btn12.Tag = "12"
        Me.btn12.UseVisualStyleBackColor = False
        '
        'btn11
        '
        Me.btn11.BackColor = System.Drawing.Color.White
        Me.btn11.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn11.Font = New System.Drawing.Font("Tahoma", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn11.Location = New System.Drawing.Point(0, 440)
        Me.btn11.Name = "btn11"
        Me.btn11.Size = New System.Drawing.Size(360, 88)
        Me.btn11.TabIndex = 117
        Me.btn11.Text = ""
        Me.btn11.Tag = "11"
        Me.btn11.UseVisualStyleBackColor = False
        '
        'btn10
        '
        Me.btn10.BackColor = System.Drawing.Color.White
        Me.btn10.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn10.Font = New System.Drawing.Font("Tahoma", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn10.Location = New System.Drawing.Point(360, 352)
        Me.btn10.Name = "btn10"
        Me.btn10.Size = New System.Drawing.Size(360, 88)
        Me.btn10.TabIndex = 118
        Me.btn10.Text = ""
        Me.btn10.Tag = "10"
        Me.btn10.UseVisualStyleBackColor = False
        '
        'btn9
        '
        Me.btn9.BackColor = System.Drawing.Color.White
        Me.btn9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn9.Font = New System.Drawing.Font("Tahoma", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn9.Location = New System.Drawing.Point(0, 352)
        Me.btn9.Name = "btn9"
        Me.btn9.Size = New System.Drawing.Size(360, 88)
        Me.btn9.TabIndex = 119
        Me.btn9.Text = ""
        Me.btn9.Tag = "9"
        Me.btn9.UseVisualStyleBackColor = False
        '
        'btn8
        '
        Me.btn8.BackColor = System.Drawing.Color.White
        Me.btn8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn8.Font = New System.Drawing.Font("Tahoma", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn8.Location = New System.Drawing.Point(360, 264)
        Me.btn8.Name = "btn8"
        Me.btn8.Size = New System.Drawing.Size(360, 88)
        Me.btn8.TabIndex = 120
        Me.btn8.Text = ""
        Me.btn8.Tag = "8"
        Me.btn8.UseVisualStyleBackColor = False
        '
        'btn7
        '
        Me.btn7.BackColor = System.Drawing.Color.White
        Me.btn7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn7.Font = New System.Drawing.Font("Tahoma", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn7.Location = New System.Drawing.Point(0, 264)
        Me.btn7.Name = "btn7"
        Me.btn7.Size = New System.Drawing.Size(360, 88)
        Me.btn7.TabIndex = 121
        Me.btn7.Text = ""
        Me.btn7.Tag = "7"
        Me.btn7.UseVisualStyleBackColor = False
        '
        'btn6
        '
        Me.btn6.BackColor = System.Drawing.Color.White
        Me.btn6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn6.Font = New System.Drawing.Font("Tahoma", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn6.Location = New System.Drawing.Point(360, 176)
        Me.btn6.Name = "btn6"
        Me.btn6.Size = New System.Drawing.Size(360, 88)
        Me.btn6.TabIndex = 122
        Me.btn6.Text = ""
        Me.btn6.Tag = "6"
        Me.btn6.UseVisualStyleBackColor = False
        '
        'btn5
        '
        Me.btn5.BackColor = System.Drawing.Color.White
        Me.btn5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn5.Font = New System.Drawing.Font("Tahoma", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn5.Location = New System.Drawing.Point(0, 176)
        Me.btn5.Name = "btn5"
        Me.btn5.Size = New System.Drawing.Size(360, 88)
        Me.btn5.TabIndex = 123
        Me.btn5.Text = ""
        Me.btn5.Tag = "5"
        Me.btn5.UseVisualStyleBackColor = False
        '
        'btn4
        '
        Me.btn4.BackColor = System.Drawing.Color.White
        Me.btn4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn4.Font = New System.Drawing.Font("Tahoma", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn4.Location = New System.Drawing.Point(360, 88)
        Me.btn4.Name = "btn4"
        Me.btn4.Size = New System.Drawing.Size(360, 88)
        Me.btn4.TabIndex = 124
        Me.btn4.Text = ""
        Me.btn4.Tag = "4"
        Me.btn4.UseVisualStyleBackColor = False
        '
        'btn3
        '
        Me.btn3.BackColor = System.Drawing.Color.White
        Me.btn3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn3.Font = New System.Drawing.Font("Tahoma", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn3.Location = New System.Drawing.Point(0, 88)
        Me.btn3.Name = "btn3"
        Me.btn3.Size = New System.Drawing.Size(360, 88)
        Me.btn3.TabIndex = 125
        Me.btn3.Text = ""
        Me.btn3.Tag = "3"
        Me.btn3.UseVisualStyleBackColor = False
        '
        'btn2
        '
        Me.btn2.BackColor = System.Drawing.Color.White
        Me.btn2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn2.Font = New System.Drawing.Font("Tahoma", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn2.Location = New System.Drawing.Point(360, 0)
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(360, 88)
        Me.btn2.TabIndex = 126
        Me.btn2.Text = ""
        Me.btn2.Tag = "2"
        Me.btn2.UseVisualStyleBackColor = False
        '
        'btn1
        '
        Me.btn1.BackColor = System.Drawing.Color.White
        Me.btn1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn1.Font = New System.Drawing.Font("Tahoma", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn1.Location = New System.Drawing.Point(0, 0)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(360, 88)
        Me.btn1.TabIndex = 127
        Me.btn1.Text = ""
        Me.btn1.Tag = "1"
        Me.btn1.UseVisualStyleBackColor = False
        '
        'btn_focus
        '
        Me.btn_focus.Location = New System.Drawing.Point(0, 1290)
        Me.btn_focus.Name = "btn_focus"
        Me.btn_focus.Size = New System.Drawing.Size(10, 10)
        Me.btn_focus.TabIndex = 128
        Me.btn_focus.UseVisualStyleBackColor = False
        '
        'frm_buchen
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClientSize = New System.Drawing.Size(720, 1280)
        Me.Controls.Add(Me.Panel_handschriftlich)
        Me.Controls.Add(Me.Panel_Inputbox)
        Me.Controls.Add(Me.Panel_Barcode)
        Me.Controls.Add(Me.Panel_Splitt)
        Me.Controls.Add(Me.Panel_Aenderungen)
        Me.Controls.Add(Me.Panel_Sitzplatz)
        Me.Controls.Add(Me.Panel_Fernabruf)
        Me.Controls.Add(Me.Panel_Allergiker)
        Me.Controls.Add(Me.ListBox_Artikel)
        Me.Controls.Add(Me.Panel_Titel)
        Me.Controls.Add(Me.ListBox_Buchung)
        Me.Controls.Add(Me.btn_modifikation)
        Me.Controls.Add(Me.btn_Storno)
        Me.Controls.Add(Me.btn_Plus)
        Me.Controls.Add(Me.btn_tischsplitten)
        Me.Controls.Add(Me.btn_Ebene1)
        Me.Controls.Add(Me.btn_Ebene2)
        Me.Controls.Add(Me.btn_Ebene3)
        Me.Controls.Add(Me.btn_Ebene4)
        Me.Controls.Add(Me.btn_fertig)
        Me.Controls.Add(Me.btn_abbrechen)
        Me.Controls.Add(Me.Panel_Touchtasten)
        Me.Controls.Add(Me.btn_focus)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frm_buchen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Buchen"
        CType(Me.PictureBox_Keyboard, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Handschriftlich, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_handschriftlich.ResumeLayout(False)
        Me.Panel_Inputbox.ResumeLayout(False)
        Me.Panel_Inputbox.PerformLayout()
        Me.Panel_Barcode.ResumeLayout(False)
        Me.Panel_Barcode.PerformLayout()
        Me.Panel_Splitt.ResumeLayout(False)
        Me.Panel_Aenderungen.ResumeLayout(False)
        Me.Panel_Aenderungen.PerformLayout()
        Me.Panel_Sitzplatz.ResumeLayout(False)
        Me.Panel_Fernabruf.ResumeLayout(False)
        Me.Panel_Allergiker.ResumeLayout(False)
        Me.Panel_Titel.ResumeLayout(False)
        Me.Panel_sendenempfangen.ResumeLayout(False)
        Me.Panel_Touchtasten.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
