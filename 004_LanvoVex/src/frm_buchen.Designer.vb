Partial Class frm_buchen
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel_handschriftlich = New System.Windows.Forms.Panel()
        Me.lbl_Artikel = New System.Windows.Forms.Label()
        Me.btn_loeschen = New System.Windows.Forms.Button()
        Me.btn_abbrechenHandschriftlich = New System.Windows.Forms.Button()
        Me.btn_Speichern = New System.Windows.Forms.Button()
        Me.PictureBox_Handschriftlich = New System.Windows.Forms.PictureBox()
        Me.Panel_Barcode = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.textbox_Barcode = New System.Windows.Forms.TextBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Button_BarcodeSchliessen = New System.Windows.Forms.Button()
        Me.Panel_Inputbox = New System.Windows.Forms.Panel()
        Me.lbl_preiseingeben = New System.Windows.Forms.Label()
        Me.lbl_preiseingabe = New System.Windows.Forms.Label()
        Me.TextBox_preis = New System.Windows.Forms.TextBox()
        Me.btn_minusmenge = New System.Windows.Forms.Button()
        Me.btn_plusmenge = New System.Windows.Forms.Button()
        Me.btn_preisok = New System.Windows.Forms.Button()
        Me.btn_preisabbruch = New System.Windows.Forms.Button()
        Me.Panel_Aenderungen = New System.Windows.Forms.Panel()
        Me.lbl_AenderungsTitel = New System.Windows.Forms.Label()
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
        Me.btn_Preisaenderung = New System.Windows.Forms.Button()
        Me.btn_Menge = New System.Windows.Forms.Button()
        Me.btn_Handschriftlich = New System.Windows.Forms.Button()
        Me.btn_AenderungAbbrechen = New System.Windows.Forms.Button()
        Me.Panel_Splitt = New System.Windows.Forms.Panel()
        Me.lbl_SplittTitel = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComboBox_quellplatz = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ComboBox_Zielplatz = New System.Windows.Forms.ComboBox()
        Me.ListBox_Splitt = New System.Windows.Forms.ListBox()
        Me.btn_tauschen = New System.Windows.Forms.Button()
        Me.Button_Teilabrechnung = New System.Windows.Forms.Button()
        Me.button_SummeZeigen = New System.Windows.Forms.Button()
        Me.Button_abbrechenSplitt = New System.Windows.Forms.Button()
        Me.lbl_Summe = New System.Windows.Forms.Label()
        Me.Panel_Allergiker = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBox_Allergiker1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox_Allergiker2 = New System.Windows.Forms.ComboBox()
        Me.ListBox_Allergiker = New System.Windows.Forms.ListBox()
        Me.btn_allergikerAbbrechen = New System.Windows.Forms.Button()
        Me.ListBox_Artikel = New System.Windows.Forms.ListBox()
        Me.Panel_Fernabruf = New System.Windows.Forms.Panel()
        Me.Label_Abruf = New System.Windows.Forms.Label()
        Me.ListBox_Fernabruf = New System.Windows.Forms.ListBox()
        Me.btn_annoncieren = New System.Windows.Forms.Button()
        Me.btn_Fernabrufexit = New System.Windows.Forms.Button()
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
        Me.Panel_Titel = New System.Windows.Forms.Panel()
        Me.Panel_sendenempfangen = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lbl_timeout = New System.Windows.Forms.Label()
        Me.lbl_Titel = New System.Windows.Forms.Label()
        Me.ListBox_Buchung = New System.Windows.Forms.ListBox()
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
        Me.btn_Ebene1 = New System.Windows.Forms.Button()
        Me.btn_Ebene2 = New System.Windows.Forms.Button()
        Me.btn_Ebene3 = New System.Windows.Forms.Button()
        Me.btn_Ebene4 = New System.Windows.Forms.Button()
        Me.btn_zurueck = New System.Windows.Forms.Button()
        Me.btn_Artikelliste = New System.Windows.Forms.Button()
        Me.btn_Sitzplatz = New System.Windows.Forms.Button()
        Me.btn_tischsplitten = New System.Windows.Forms.Button()
        Me.btn_modifikation = New System.Windows.Forms.Button()
        Me.btn_Plus = New System.Windows.Forms.Button()
        Me.btn_Storno = New System.Windows.Forms.Button()
        Me.btn_abbrechen = New System.Windows.Forms.Button()
        Me.btn_fertig = New System.Windows.Forms.Button()
        Me.PictureBox_Keyboard = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel_handschriftlich.SuspendLayout()
        Me.Panel_Barcode.SuspendLayout()
        Me.Panel_Inputbox.SuspendLayout()
        Me.Panel_Aenderungen.SuspendLayout()
        Me.Panel_Splitt.SuspendLayout()
        Me.Panel_Allergiker.SuspendLayout()
        Me.Panel_Fernabruf.SuspendLayout()
        Me.Panel_Sitzplatz.SuspendLayout()
        Me.Panel_Titel.SuspendLayout()
        Me.Panel_sendenempfangen.SuspendLayout()
        Me.Panel_Touchtasten.SuspendLayout()
        CType(Me.PictureBox_Handschriftlich, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_Keyboard, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel_handschriftlich
        '
        Me.Panel_handschriftlich.BackColor = System.Drawing.Color.White
        Me.Panel_handschriftlich.Controls.Add(Me.lbl_Artikel)
        Me.Panel_handschriftlich.Controls.Add(Me.btn_loeschen)
        Me.Panel_handschriftlich.Controls.Add(Me.btn_abbrechenHandschriftlich)
        Me.Panel_handschriftlich.Controls.Add(Me.btn_Speichern)
        Me.Panel_handschriftlich.Controls.Add(Me.PictureBox_Handschriftlich)
        Me.Panel_handschriftlich.Location = New System.Drawing.Point(0, 0)
        Me.Panel_handschriftlich.Name = "Panel_handschriftlich"
        Me.Panel_handschriftlich.Size = New System.Drawing.Size(1280, 800)
        Me.Panel_handschriftlich.Visible = False
        '
        'lbl_Artikel
        '
        Me.lbl_Artikel.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold)
        Me.lbl_Artikel.Location = New System.Drawing.Point(6, 6)
        Me.lbl_Artikel.Name = "lbl_Artikel"
        Me.lbl_Artikel.Size = New System.Drawing.Size(700, 58)
        Me.lbl_Artikel.Text = ""
        '
        'btn_loeschen
        '
        Me.btn_loeschen.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.btn_loeschen.Location = New System.Drawing.Point(720, 6)
        Me.btn_loeschen.Name = "btn_loeschen"
        Me.btn_loeschen.Size = New System.Drawing.Size(180, 58)
        Me.btn_loeschen.Text = "löschen"
        '
        'btn_abbrechenHandschriftlich
        '
        Me.btn_abbrechenHandschriftlich.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.btn_abbrechenHandschriftlich.Location = New System.Drawing.Point(906, 6)
        Me.btn_abbrechenHandschriftlich.Name = "btn_abbrechenHandschriftlich"
        Me.btn_abbrechenHandschriftlich.Size = New System.Drawing.Size(180, 58)
        Me.btn_abbrechenHandschriftlich.Text = "abbrechen"
        '
        'btn_Speichern
        '
        Me.btn_Speichern.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.btn_Speichern.Location = New System.Drawing.Point(1092, 6)
        Me.btn_Speichern.Name = "btn_Speichern"
        Me.btn_Speichern.Size = New System.Drawing.Size(182, 58)
        Me.btn_Speichern.Text = "speichern"
        '
        'PictureBox_Handschriftlich
        '
        Me.PictureBox_Handschriftlich.Location = New System.Drawing.Point(0, 70)
        Me.PictureBox_Handschriftlich.Name = "PictureBox_Handschriftlich"
        Me.PictureBox_Handschriftlich.Size = New System.Drawing.Size(1280, 730)
        Me.PictureBox_Handschriftlich.BackColor = System.Drawing.Color.White
        '
        'Panel_Barcode
        '
        Me.Panel_Barcode.BackColor = System.Drawing.Color.White
        Me.Panel_Barcode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Barcode.Controls.Add(Me.Label9)
        Me.Panel_Barcode.Controls.Add(Me.Label8)
        Me.Panel_Barcode.Controls.Add(Me.textbox_Barcode)
        Me.Panel_Barcode.Controls.Add(Me.PictureBox2)
        Me.Panel_Barcode.Controls.Add(Me.Button_BarcodeSchliessen)
        Me.Panel_Barcode.Location = New System.Drawing.Point(0, 276)
        Me.Panel_Barcode.Name = "Panel_Barcode"
        Me.Panel_Barcode.Size = New System.Drawing.Size(742, 600)
        Me.Panel_Barcode.Visible = False
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold)
        Me.Label9.Location = New System.Drawing.Point(6, 6)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(500, 30)
        Me.Label9.Text = "Barcode"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.Label8.Location = New System.Drawing.Point(6, 42)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(500, 30)
        Me.Label8.Text = ""
        '
        'textbox_Barcode
        '
        Me.textbox_Barcode.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.textbox_Barcode.Location = New System.Drawing.Point(6, 80)
        Me.textbox_Barcode.Name = "textbox_Barcode"
        Me.textbox_Barcode.Size = New System.Drawing.Size(500, 30)
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(512, 6)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(80, 80)
        '
        'Button_BarcodeSchliessen
        '
        Me.Button_BarcodeSchliessen.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.Button_BarcodeSchliessen.Location = New System.Drawing.Point(6, 120)
        Me.Button_BarcodeSchliessen.Name = "Button_BarcodeSchliessen"
        Me.Button_BarcodeSchliessen.Size = New System.Drawing.Size(250, 80)
        Me.Button_BarcodeSchliessen.Text = "schließen"
        '
        'Panel_Inputbox
        '
        Me.Panel_Inputbox.BackColor = System.Drawing.Color.White
        Me.Panel_Inputbox.Controls.Add(Me.lbl_preiseingeben)
        Me.Panel_Inputbox.Controls.Add(Me.lbl_preiseingabe)
        Me.Panel_Inputbox.Controls.Add(Me.TextBox_preis)
        Me.Panel_Inputbox.Controls.Add(Me.btn_minusmenge)
        Me.Panel_Inputbox.Controls.Add(Me.btn_plusmenge)
        Me.Panel_Inputbox.Controls.Add(Me.btn_preisok)
        Me.Panel_Inputbox.Controls.Add(Me.btn_preisabbruch)
        Me.Panel_Inputbox.Location = New System.Drawing.Point(748, 6)
        Me.Panel_Inputbox.Name = "Panel_Inputbox"
        Me.Panel_Inputbox.Size = New System.Drawing.Size(526, 768)
        Me.Panel_Inputbox.Visible = False
        '
        'lbl_preiseingeben
        '
        Me.lbl_preiseingeben.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold)
        Me.lbl_preiseingeben.Location = New System.Drawing.Point(6, 6)
        Me.lbl_preiseingeben.Name = "lbl_preiseingeben"
        Me.lbl_preiseingeben.Size = New System.Drawing.Size(514, 60)
        Me.lbl_preiseingeben.Text = "Preis"
        '
        'lbl_preiseingabe
        '
        Me.lbl_preiseingabe.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.lbl_preiseingabe.Location = New System.Drawing.Point(6, 72)
        Me.lbl_preiseingabe.Name = "lbl_preiseingabe"
        Me.lbl_preiseingabe.Size = New System.Drawing.Size(514, 60)
        Me.lbl_preiseingabe.Text = ""
        '
        'TextBox_preis
        '
        Me.TextBox_preis.Font = New System.Drawing.Font("Tahoma", 24!)
        Me.TextBox_preis.Location = New System.Drawing.Point(6, 140)
        Me.TextBox_preis.Name = "TextBox_preis"
        Me.TextBox_preis.Size = New System.Drawing.Size(514, 46)
        '
        'btn_minusmenge
        '
        Me.btn_minusmenge.Font = New System.Drawing.Font("Tahoma", 24!)
        Me.btn_minusmenge.Location = New System.Drawing.Point(6, 200)
        Me.btn_minusmenge.Name = "btn_minusmenge"
        Me.btn_minusmenge.Size = New System.Drawing.Size(254, 80)
        Me.btn_minusmenge.Text = "-"
        Me.btn_minusmenge.Visible = False
        '
        'btn_plusmenge
        '
        Me.btn_plusmenge.Font = New System.Drawing.Font("Tahoma", 24!)
        Me.btn_plusmenge.Location = New System.Drawing.Point(266, 200)
        Me.btn_plusmenge.Name = "btn_plusmenge"
        Me.btn_plusmenge.Size = New System.Drawing.Size(254, 80)
        Me.btn_plusmenge.Text = "+"
        Me.btn_plusmenge.Visible = False
        '
        'btn_preisok
        '
        Me.btn_preisok.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.btn_preisok.Location = New System.Drawing.Point(6, 290)
        Me.btn_preisok.Name = "btn_preisok"
        Me.btn_preisok.Size = New System.Drawing.Size(254, 80)
        Me.btn_preisok.Text = "OK"
        '
        'btn_preisabbruch
        '
        Me.btn_preisabbruch.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.btn_preisabbruch.Location = New System.Drawing.Point(266, 290)
        Me.btn_preisabbruch.Name = "btn_preisabbruch"
        Me.btn_preisabbruch.Size = New System.Drawing.Size(254, 80)
        Me.btn_preisabbruch.Text = "Abbruch"
        '
        'Panel_Aenderungen
        '
        Me.Panel_Aenderungen.BackColor = System.Drawing.Color.White
        Me.Panel_Aenderungen.Controls.Add(Me.lbl_AenderungsTitel)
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
        Me.Panel_Aenderungen.Controls.Add(Me.btn_Preisaenderung)
        Me.Panel_Aenderungen.Controls.Add(Me.btn_Menge)
        Me.Panel_Aenderungen.Controls.Add(Me.btn_Handschriftlich)
        Me.Panel_Aenderungen.Controls.Add(Me.btn_AenderungAbbrechen)
        Me.Panel_Aenderungen.Location = New System.Drawing.Point(748, 6)
        Me.Panel_Aenderungen.Name = "Panel_Aenderungen"
        Me.Panel_Aenderungen.Size = New System.Drawing.Size(526, 768)
        Me.Panel_Aenderungen.Visible = False
        '
        'lbl_AenderungsTitel
        '
        Me.lbl_AenderungsTitel.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold)
        Me.lbl_AenderungsTitel.Location = New System.Drawing.Point(6, 6)
        Me.lbl_AenderungsTitel.Name = "lbl_AenderungsTitel"
        Me.lbl_AenderungsTitel.Size = New System.Drawing.Size(514, 40)
        Me.lbl_AenderungsTitel.Text = "Änderung"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.Label2.Location = New System.Drawing.Point(6, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 30)
        Me.Label2.Text = "Sitzplatz"
        '
        'ComboBox_Sitzplatz
        '
        Me.ComboBox_Sitzplatz.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.ComboBox_Sitzplatz.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.ComboBox_Sitzplatz.Location = New System.Drawing.Point(130, 52)
        Me.ComboBox_Sitzplatz.Name = "ComboBox_Sitzplatz"
        Me.ComboBox_Sitzplatz.Size = New System.Drawing.Size(120, 31)
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.Label3.Location = New System.Drawing.Point(260, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 30)
        Me.Label3.Text = "Gang"
        '
        'ComboBox_Gangfolge
        '
        Me.ComboBox_Gangfolge.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.ComboBox_Gangfolge.Location = New System.Drawing.Point(340, 52)
        Me.ComboBox_Gangfolge.Name = "ComboBox_Gangfolge"
        Me.ComboBox_Gangfolge.Size = New System.Drawing.Size(180, 31)
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.Label4.Location = New System.Drawing.Point(6, 95)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 30)
        Me.Label4.Text = "Zusatztext"
        '
        'TextBox_Zusatztext
        '
        Me.TextBox_Zusatztext.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.TextBox_Zusatztext.Location = New System.Drawing.Point(130, 92)
        Me.TextBox_Zusatztext.Name = "TextBox_Zusatztext"
        Me.TextBox_Zusatztext.Size = New System.Drawing.Size(390, 30)
        '
        'ListBox_Modifikationen
        '
        Me.ListBox_Modifikationen.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.ListBox_Modifikationen.Location = New System.Drawing.Point(6, 132)
        Me.ListBox_Modifikationen.Name = "ListBox_Modifikationen"
        Me.ListBox_Modifikationen.Size = New System.Drawing.Size(514, 300)
        '
        'btn_mit
        '
        Me.btn_mit.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.btn_mit.Location = New System.Drawing.Point(6, 440)
        Me.btn_mit.Name = "btn_mit"
        Me.btn_mit.Size = New System.Drawing.Size(124, 70)
        Me.btn_mit.Text = "mit"
        '
        'btn_ohne
        '
        Me.btn_ohne.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.btn_ohne.Location = New System.Drawing.Point(136, 440)
        Me.btn_ohne.Name = "btn_ohne"
        Me.btn_ohne.Size = New System.Drawing.Size(124, 70)
        Me.btn_ohne.Text = "ohne"
        '
        'btn_mehr
        '
        Me.btn_mehr.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.btn_mehr.Location = New System.Drawing.Point(266, 440)
        Me.btn_mehr.Name = "btn_mehr"
        Me.btn_mehr.Size = New System.Drawing.Size(124, 70)
        Me.btn_mehr.Text = "mehr"
        '
        'btn_weniger
        '
        Me.btn_weniger.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.btn_weniger.Location = New System.Drawing.Point(396, 440)
        Me.btn_weniger.Name = "btn_weniger"
        Me.btn_weniger.Size = New System.Drawing.Size(124, 70)
        Me.btn_weniger.Text = "weniger"
        '
        'btn_alle
        '
        Me.btn_alle.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.btn_alle.Location = New System.Drawing.Point(6, 516)
        Me.btn_alle.Name = "btn_alle"
        Me.btn_alle.Size = New System.Drawing.Size(124, 70)
        Me.btn_alle.Text = "alle"
        '
        'btn_Spezifisch
        '
        Me.btn_Spezifisch.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.btn_Spezifisch.Location = New System.Drawing.Point(136, 516)
        Me.btn_Spezifisch.Name = "btn_Spezifisch"
        Me.btn_Spezifisch.Size = New System.Drawing.Size(124, 70)
        Me.btn_Spezifisch.Text = "spezifisch"
        '
        'btn_Preisaenderung
        '
        Me.btn_Preisaenderung.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.btn_Preisaenderung.Location = New System.Drawing.Point(266, 516)
        Me.btn_Preisaenderung.Name = "btn_Preisaenderung"
        Me.btn_Preisaenderung.Size = New System.Drawing.Size(124, 70)
        Me.btn_Preisaenderung.Text = "Preis"
        '
        'btn_Menge
        '
        Me.btn_Menge.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.btn_Menge.Location = New System.Drawing.Point(396, 516)
        Me.btn_Menge.Name = "btn_Menge"
        Me.btn_Menge.Size = New System.Drawing.Size(124, 70)
        Me.btn_Menge.Text = "Menge"
        '
        'btn_Handschriftlich
        '
        Me.btn_Handschriftlich.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.btn_Handschriftlich.Location = New System.Drawing.Point(6, 592)
        Me.btn_Handschriftlich.Name = "btn_Handschriftlich"
        Me.btn_Handschriftlich.Size = New System.Drawing.Size(124, 70)
        Me.btn_Handschriftlich.Text = "handschriftlich"
        '
        'btn_AenderungAbbrechen
        '
        Me.btn_AenderungAbbrechen.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.btn_AenderungAbbrechen.Location = New System.Drawing.Point(136, 592)
        Me.btn_AenderungAbbrechen.Name = "btn_AenderungAbbrechen"
        Me.btn_AenderungAbbrechen.Size = New System.Drawing.Size(124, 70)
        Me.btn_AenderungAbbrechen.Text = "fertig"
        '
        'Panel_Splitt
        '
        Me.Panel_Splitt.BackColor = System.Drawing.Color.White
        Me.Panel_Splitt.Controls.Add(Me.lbl_SplittTitel)
        Me.Panel_Splitt.Controls.Add(Me.Label6)
        Me.Panel_Splitt.Controls.Add(Me.ComboBox_quellplatz)
        Me.Panel_Splitt.Controls.Add(Me.Label7)
        Me.Panel_Splitt.Controls.Add(Me.ComboBox_Zielplatz)
        Me.Panel_Splitt.Controls.Add(Me.ListBox_Splitt)
        Me.Panel_Splitt.Controls.Add(Me.btn_tauschen)
        Me.Panel_Splitt.Controls.Add(Me.Button_Teilabrechnung)
        Me.Panel_Splitt.Controls.Add(Me.button_SummeZeigen)
        Me.Panel_Splitt.Controls.Add(Me.Button_abbrechenSplitt)
        Me.Panel_Splitt.Controls.Add(Me.lbl_Summe)
        Me.Panel_Splitt.Location = New System.Drawing.Point(748, 6)
        Me.Panel_Splitt.Name = "Panel_Splitt"
        Me.Panel_Splitt.Size = New System.Drawing.Size(526, 768)
        Me.Panel_Splitt.Visible = False
        '
        'lbl_SplittTitel
        '
        Me.lbl_SplittTitel.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold)
        Me.lbl_SplittTitel.Location = New System.Drawing.Point(6, 6)
        Me.lbl_SplittTitel.Name = "lbl_SplittTitel"
        Me.lbl_SplittTitel.Size = New System.Drawing.Size(514, 40)
        Me.lbl_SplittTitel.Text = "Tisch splitten"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.Label6.Location = New System.Drawing.Point(6, 55)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(120, 30)
        Me.Label6.Text = "von Platz"
        '
        'ComboBox_quellplatz
        '
        Me.ComboBox_quellplatz.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.ComboBox_quellplatz.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.ComboBox_quellplatz.Location = New System.Drawing.Point(130, 52)
        Me.ComboBox_quellplatz.Name = "ComboBox_quellplatz"
        Me.ComboBox_quellplatz.Size = New System.Drawing.Size(120, 31)
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.Label7.Location = New System.Drawing.Point(260, 55)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(120, 30)
        Me.Label7.Text = "nach Platz"
        '
        'ComboBox_Zielplatz
        '
        Me.ComboBox_Zielplatz.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.ComboBox_Zielplatz.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.ComboBox_Zielplatz.Location = New System.Drawing.Point(390, 52)
        Me.ComboBox_Zielplatz.Name = "ComboBox_Zielplatz"
        Me.ComboBox_Zielplatz.Size = New System.Drawing.Size(120, 31)
        '
        'ListBox_Splitt
        '
        Me.ListBox_Splitt.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold)
        Me.ListBox_Splitt.Location = New System.Drawing.Point(6, 92)
        Me.ListBox_Splitt.Name = "ListBox_Splitt"
        Me.ListBox_Splitt.Size = New System.Drawing.Size(514, 500)
        '
        'btn_tauschen
        '
        Me.btn_tauschen.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.btn_tauschen.Location = New System.Drawing.Point(6, 600)
        Me.btn_tauschen.Name = "btn_tauschen"
        Me.btn_tauschen.Size = New System.Drawing.Size(124, 70)
        Me.btn_tauschen.Text = "< tauschen >"
        '
        'Button_Teilabrechnung
        '
        Me.Button_Teilabrechnung.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.Button_Teilabrechnung.Location = New System.Drawing.Point(136, 600)
        Me.Button_Teilabrechnung.Name = "Button_Teilabrechnung"
        Me.Button_Teilabrechnung.Size = New System.Drawing.Size(124, 70)
        Me.Button_Teilabrechnung.Text = "Teilabrechnung"
        '
        'button_SummeZeigen
        '
        Me.button_SummeZeigen.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.button_SummeZeigen.Location = New System.Drawing.Point(266, 600)
        Me.button_SummeZeigen.Name = "button_SummeZeigen"
        Me.button_SummeZeigen.Size = New System.Drawing.Size(124, 70)
        Me.button_SummeZeigen.Text = "Summe"
        '
        'Button_abbrechenSplitt
        '
        Me.Button_abbrechenSplitt.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.Button_abbrechenSplitt.Location = New System.Drawing.Point(396, 600)
        Me.Button_abbrechenSplitt.Name = "Button_abbrechenSplitt"
        Me.Button_abbrechenSplitt.Size = New System.Drawing.Size(124, 70)
        Me.Button_abbrechenSplitt.Text = "zurück"
        '
        'lbl_Summe
        '
        Me.lbl_Summe.Font = New System.Drawing.Font("Tahoma", 24!, System.Drawing.FontStyle.Bold)
        Me.lbl_Summe.Location = New System.Drawing.Point(6, 680)
        Me.lbl_Summe.Name = "lbl_Summe"
        Me.lbl_Summe.Size = New System.Drawing.Size(514, 50)
        Me.lbl_Summe.Text = ""
        Me.lbl_Summe.Visible = False
        '
        'Panel_Allergiker
        '
        Me.Panel_Allergiker.BackColor = System.Drawing.Color.White
        Me.Panel_Allergiker.Controls.Add(Me.Label5)
        Me.Panel_Allergiker.Controls.Add(Me.ComboBox_Allergiker1)
        Me.Panel_Allergiker.Controls.Add(Me.ComboBox_Allergiker2)
        Me.Panel_Allergiker.Controls.Add(Me.ListBox_Allergiker)
        Me.Panel_Allergiker.Controls.Add(Me.btn_allergikerAbbrechen)
        Me.Panel_Allergiker.Location = New System.Drawing.Point(748, 6)
        Me.Panel_Allergiker.Name = "Panel_Allergiker"
        Me.Panel_Allergiker.Size = New System.Drawing.Size(526, 768)
        Me.Panel_Allergiker.Visible = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold)
        Me.Label5.Location = New System.Drawing.Point(6, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(514, 30)
        Me.Label5.Text = "Artikel ohne diese Allergene:"
        '
        'ComboBox_Allergiker1
        '
        Me.ComboBox_Allergiker1.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.ComboBox_Allergiker1.Location = New System.Drawing.Point(6, 42)
        Me.ComboBox_Allergiker1.Name = "ComboBox_Allergiker1"
        Me.ComboBox_Allergiker1.Size = New System.Drawing.Size(254, 31)
        '
        'ComboBox_Allergiker2
        '
        Me.ComboBox_Allergiker2.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.ComboBox_Allergiker2.Location = New System.Drawing.Point(266, 42)
        Me.ComboBox_Allergiker2.Name = "ComboBox_Allergiker2"
        Me.ComboBox_Allergiker2.Size = New System.Drawing.Size(254, 31)
        '
        'ListBox_Allergiker
        '
        Me.ListBox_Allergiker.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.ListBox_Allergiker.Location = New System.Drawing.Point(6, 82)
        Me.ListBox_Allergiker.Name = "ListBox_Allergiker"
        Me.ListBox_Allergiker.Size = New System.Drawing.Size(514, 580)
        '
        'btn_allergikerAbbrechen
        '
        Me.btn_allergikerAbbrechen.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.btn_allergikerAbbrechen.Location = New System.Drawing.Point(6, 680)
        Me.btn_allergikerAbbrechen.Name = "btn_allergikerAbbrechen"
        Me.btn_allergikerAbbrechen.Size = New System.Drawing.Size(514, 70)
        Me.btn_allergikerAbbrechen.Text = "zurück"
        '
        'ListBox_Artikel
        '
        Me.ListBox_Artikel.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold)
        Me.ListBox_Artikel.Location = New System.Drawing.Point(748, 6)
        Me.ListBox_Artikel.Name = "ListBox_Artikel"
        Me.ListBox_Artikel.Size = New System.Drawing.Size(526, 788)
        Me.ListBox_Artikel.Visible = False
        '
        'Panel_Fernabruf
        '
        Me.Panel_Fernabruf.BackColor = System.Drawing.Color.White
        Me.Panel_Fernabruf.Controls.Add(Me.Label_Abruf)
        Me.Panel_Fernabruf.Controls.Add(Me.ListBox_Fernabruf)
        Me.Panel_Fernabruf.Controls.Add(Me.btn_annoncieren)
        Me.Panel_Fernabruf.Controls.Add(Me.btn_Fernabrufexit)
        Me.Panel_Fernabruf.Location = New System.Drawing.Point(6, 60)
        Me.Panel_Fernabruf.Name = "Panel_Fernabruf"
        Me.Panel_Fernabruf.Size = New System.Drawing.Size(440, 740)
        Me.Panel_Fernabruf.Visible = False
        '
        'Label_Abruf
        '
        Me.Label_Abruf.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold)
        Me.Label_Abruf.Location = New System.Drawing.Point(6, 6)
        Me.Label_Abruf.Name = "Label_Abruf"
        Me.Label_Abruf.Size = New System.Drawing.Size(428, 30)
        Me.Label_Abruf.Text = "Ferndisplay abrufen"
        '
        'ListBox_Fernabruf
        '
        Me.ListBox_Fernabruf.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.ListBox_Fernabruf.Location = New System.Drawing.Point(6, 42)
        Me.ListBox_Fernabruf.Name = "ListBox_Fernabruf"
        Me.ListBox_Fernabruf.Size = New System.Drawing.Size(428, 580)
        '
        'btn_annoncieren
        '
        Me.btn_annoncieren.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.btn_annoncieren.Location = New System.Drawing.Point(6, 640)
        Me.btn_annoncieren.Name = "btn_annoncieren"
        Me.btn_annoncieren.Size = New System.Drawing.Size(211, 80)
        Me.btn_annoncieren.Text = "abrufen"
        '
        'btn_Fernabrufexit
        '
        Me.btn_Fernabrufexit.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.btn_Fernabrufexit.Location = New System.Drawing.Point(223, 640)
        Me.btn_Fernabrufexit.Name = "btn_Fernabrufexit"
        Me.btn_Fernabrufexit.Size = New System.Drawing.Size(211, 80)
        Me.btn_Fernabrufexit.Text = "zurück"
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
        Me.Panel_Sitzplatz.Location = New System.Drawing.Point(6, 60)
        Me.Panel_Sitzplatz.Name = "Panel_Sitzplatz"
        Me.Panel_Sitzplatz.Size = New System.Drawing.Size(440, 740)
        Me.Panel_Sitzplatz.Visible = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(6, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(428, 30)
        Me.Label1.Text = "Sitzplatz wählen"
        Me.Label1.Tag = ""
        '
        'btn_Platz0
        '
        Me.btn_Platz0.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.btn_Platz0.Location = New System.Drawing.Point(6, 42)
        Me.btn_Platz0.Name = "btn_Platz0"
        Me.btn_Platz0.Size = New System.Drawing.Size(211, 100)
        Me.btn_Platz0.Tag = "0"
        Me.btn_Platz0.Text = "Platz 0"
        '
        'btn_Platz1
        '
        Me.btn_Platz1.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.btn_Platz1.Location = New System.Drawing.Point(223, 42)
        Me.btn_Platz1.Name = "btn_Platz1"
        Me.btn_Platz1.Size = New System.Drawing.Size(211, 100)
        Me.btn_Platz1.Tag = "1"
        Me.btn_Platz1.Text = "Platz 1"
        '
        'btn_Platz2
        '
        Me.btn_Platz2.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.btn_Platz2.Location = New System.Drawing.Point(6, 148)
        Me.btn_Platz2.Name = "btn_Platz2"
        Me.btn_Platz2.Size = New System.Drawing.Size(211, 100)
        Me.btn_Platz2.Tag = "2"
        Me.btn_Platz2.Text = "Platz 2"
        '
        'btn_Platz3
        '
        Me.btn_Platz3.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.btn_Platz3.Location = New System.Drawing.Point(223, 148)
        Me.btn_Platz3.Name = "btn_Platz3"
        Me.btn_Platz3.Size = New System.Drawing.Size(211, 100)
        Me.btn_Platz3.Tag = "3"
        Me.btn_Platz3.Text = "Platz 3"
        '
        'btn_Platz4
        '
        Me.btn_Platz4.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.btn_Platz4.Location = New System.Drawing.Point(6, 254)
        Me.btn_Platz4.Name = "btn_Platz4"
        Me.btn_Platz4.Size = New System.Drawing.Size(211, 100)
        Me.btn_Platz4.Tag = "4"
        Me.btn_Platz4.Text = "Platz 4"
        '
        'btn_Platz5
        '
        Me.btn_Platz5.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.btn_Platz5.Location = New System.Drawing.Point(223, 254)
        Me.btn_Platz5.Name = "btn_Platz5"
        Me.btn_Platz5.Size = New System.Drawing.Size(211, 100)
        Me.btn_Platz5.Tag = "5"
        Me.btn_Platz5.Text = "Platz 5"
        '
        'btn_Platz6
        '
        Me.btn_Platz6.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.btn_Platz6.Location = New System.Drawing.Point(6, 360)
        Me.btn_Platz6.Name = "btn_Platz6"
        Me.btn_Platz6.Size = New System.Drawing.Size(211, 100)
        Me.btn_Platz6.Tag = "6"
        Me.btn_Platz6.Text = "Platz 6"
        '
        'btn_Platz7
        '
        Me.btn_Platz7.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.btn_Platz7.Location = New System.Drawing.Point(223, 360)
        Me.btn_Platz7.Name = "btn_Platz7"
        Me.btn_Platz7.Size = New System.Drawing.Size(211, 100)
        Me.btn_Platz7.Tag = "7"
        Me.btn_Platz7.Text = "Platz 7"
        '
        'btn_Platz8
        '
        Me.btn_Platz8.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.btn_Platz8.Location = New System.Drawing.Point(6, 466)
        Me.btn_Platz8.Name = "btn_Platz8"
        Me.btn_Platz8.Size = New System.Drawing.Size(211, 100)
        Me.btn_Platz8.Tag = "8"
        Me.btn_Platz8.Text = "Platz 8"
        '
        'btn_Platz9
        '
        Me.btn_Platz9.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.btn_Platz9.Location = New System.Drawing.Point(223, 466)
        Me.btn_Platz9.Name = "btn_Platz9"
        Me.btn_Platz9.Size = New System.Drawing.Size(211, 100)
        Me.btn_Platz9.Tag = "9"
        Me.btn_Platz9.Text = "Platz 9"
        '
        'btn_Platz10
        '
        Me.btn_Platz10.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.btn_Platz10.Location = New System.Drawing.Point(6, 572)
        Me.btn_Platz10.Name = "btn_Platz10"
        Me.btn_Platz10.Size = New System.Drawing.Size(211, 100)
        Me.btn_Platz10.Tag = "10"
        Me.btn_Platz10.Text = "Platz 10"
        '
        'btn_AlleZeigen
        '
        Me.btn_AlleZeigen.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.btn_AlleZeigen.Location = New System.Drawing.Point(223, 572)
        Me.btn_AlleZeigen.Name = "btn_AlleZeigen"
        Me.btn_AlleZeigen.Size = New System.Drawing.Size(211, 100)
        Me.btn_AlleZeigen.Tag = ""
        Me.btn_AlleZeigen.Text = "alle Plätze"
        '
        'Panel_Titel
        '
        Me.Panel_Titel.BackColor = System.Drawing.Color.White
        Me.Panel_Titel.Controls.Add(Me.Panel_sendenempfangen)
        Me.Panel_Titel.Controls.Add(Me.lbl_Titel)
        Me.Panel_Titel.Location = New System.Drawing.Point(6, 6)
        Me.Panel_Titel.Name = "Panel_Titel"
        Me.Panel_Titel.Size = New System.Drawing.Size(736, 54)
        '
        'Panel_sendenempfangen
        '
        Me.Panel_sendenempfangen.BackColor = System.Drawing.Color.White
        Me.Panel_sendenempfangen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_sendenempfangen.Controls.Add(Me.Label10)
        Me.Panel_sendenempfangen.Controls.Add(Me.PictureBox3)
        Me.Panel_sendenempfangen.Controls.Add(Me.Label11)
        Me.Panel_sendenempfangen.Controls.Add(Me.lbl_timeout)
        Me.Panel_sendenempfangen.Location = New System.Drawing.Point(555, 1)
        Me.Panel_sendenempfangen.Name = "Panel_sendenempfangen"
        Me.Panel_sendenempfangen.Size = New System.Drawing.Size(175, 50)
        Me.Panel_sendenempfangen.Visible = False
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label10.Location = New System.Drawing.Point(2, 2)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(170, 16)
        Me.Label10.Text = "TCP Kommunikation"
        '
        'PictureBox3
        '
        Me.PictureBox3.Location = New System.Drawing.Point(4, 20)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(30, 26)
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label11.Location = New System.Drawing.Point(40, 20)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(130, 14)
        Me.Label11.Text = "Timeout"
        '
        'lbl_timeout
        '
        Me.lbl_timeout.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lbl_timeout.Location = New System.Drawing.Point(40, 34)
        Me.lbl_timeout.Name = "lbl_timeout"
        Me.lbl_timeout.Size = New System.Drawing.Size(130, 14)
        Me.lbl_timeout.Text = ""
        '
        'lbl_Titel
        '
        Me.lbl_Titel.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold)
        Me.lbl_Titel.Location = New System.Drawing.Point(4, 2)
        Me.lbl_Titel.Name = "lbl_Titel"
        Me.lbl_Titel.Size = New System.Drawing.Size(540, 50)
        Me.lbl_Titel.Text = ""
        '
        'ListBox_Buchung
        '
        Me.ListBox_Buchung.Font = New System.Drawing.Font("Courier New", 14.25!, System.Drawing.FontStyle.Bold)
        Me.ListBox_Buchung.Location = New System.Drawing.Point(6, 60)
        Me.ListBox_Buchung.Name = "ListBox_Buchung"
        Me.ListBox_Buchung.Size = New System.Drawing.Size(440, 740)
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
        Me.Panel_Touchtasten.Location = New System.Drawing.Point(748, 6)
        Me.Panel_Touchtasten.Name = "Panel_Touchtasten"
        Me.Panel_Touchtasten.Size = New System.Drawing.Size(526, 768)
        '
        'btn18
        '
        Me.btn18.Location = New System.Drawing.Point(266, 688)
        Me.btn18.Name = "btn18"
        Me.btn18.Size = New System.Drawing.Size(260, 80)
        Me.btn18.Tag = "18"
        Me.btn18.Text = ""
        '
        'btn17
        '
        Me.btn17.Location = New System.Drawing.Point(0, 688)
        Me.btn17.Name = "btn17"
        Me.btn17.Size = New System.Drawing.Size(260, 80)
        Me.btn17.Tag = "17"
        Me.btn17.Text = ""
        '
        'btn16
        '
        Me.btn16.Location = New System.Drawing.Point(266, 602)
        Me.btn16.Name = "btn16"
        Me.btn16.Size = New System.Drawing.Size(260, 80)
        Me.btn16.Tag = "16"
        Me.btn16.Text = ""
        '
        'btn15
        '
        Me.btn15.Location = New System.Drawing.Point(0, 602)
        Me.btn15.Name = "btn15"
        Me.btn15.Size = New System.Drawing.Size(260, 80)
        Me.btn15.Tag = "15"
        Me.btn15.Text = ""
        '
        'btn14
        '
        Me.btn14.Location = New System.Drawing.Point(266, 516)
        Me.btn14.Name = "btn14"
        Me.btn14.Size = New System.Drawing.Size(260, 80)
        Me.btn14.Tag = "14"
        Me.btn14.Text = ""
        '
        'btn13
        '
        Me.btn13.Location = New System.Drawing.Point(0, 516)
        Me.btn13.Name = "btn13"
        Me.btn13.Size = New System.Drawing.Size(260, 80)
        Me.btn13.Tag = "13"
        Me.btn13.Text = ""
        '
        'btn12
        '
        Me.btn12.Location = New System.Drawing.Point(266, 430)
        Me.btn12.Name = "btn12"
        Me.btn12.Size = New System.Drawing.Size(260, 80)
        Me.btn12.Tag = "12"
        Me.btn12.Text = ""
        '
        'btn11
        '
        Me.btn11.Location = New System.Drawing.Point(0, 430)
        Me.btn11.Name = "btn11"
        Me.btn11.Size = New System.Drawing.Size(260, 80)
        Me.btn11.Tag = "11"
        Me.btn11.Text = ""
        '
        'btn10
        '
        Me.btn10.Location = New System.Drawing.Point(266, 344)
        Me.btn10.Name = "btn10"
        Me.btn10.Size = New System.Drawing.Size(260, 80)
        Me.btn10.Tag = "10"
        Me.btn10.Text = ""
        '
        'btn9
        '
        Me.btn9.Location = New System.Drawing.Point(0, 344)
        Me.btn9.Name = "btn9"
        Me.btn9.Size = New System.Drawing.Size(260, 80)
        Me.btn9.Tag = "9"
        Me.btn9.Text = ""
        '
        'btn8
        '
        Me.btn8.Location = New System.Drawing.Point(266, 258)
        Me.btn8.Name = "btn8"
        Me.btn8.Size = New System.Drawing.Size(260, 80)
        Me.btn8.Tag = "8"
        Me.btn8.Text = ""
        '
        'btn7
        '
        Me.btn7.Location = New System.Drawing.Point(0, 258)
        Me.btn7.Name = "btn7"
        Me.btn7.Size = New System.Drawing.Size(260, 80)
        Me.btn7.Tag = "7"
        Me.btn7.Text = ""
        '
        'btn6
        '
        Me.btn6.Location = New System.Drawing.Point(266, 172)
        Me.btn6.Name = "btn6"
        Me.btn6.Size = New System.Drawing.Size(260, 80)
        Me.btn6.Tag = "6"
        Me.btn6.Text = ""
        '
        'btn5
        '
        Me.btn5.Location = New System.Drawing.Point(0, 172)
        Me.btn5.Name = "btn5"
        Me.btn5.Size = New System.Drawing.Size(260, 80)
        Me.btn5.Tag = "5"
        Me.btn5.Text = ""
        '
        'btn4
        '
        Me.btn4.Location = New System.Drawing.Point(266, 86)
        Me.btn4.Name = "btn4"
        Me.btn4.Size = New System.Drawing.Size(260, 80)
        Me.btn4.Tag = "4"
        Me.btn4.Text = ""
        '
        'btn3
        '
        Me.btn3.Location = New System.Drawing.Point(0, 86)
        Me.btn3.Name = "btn3"
        Me.btn3.Size = New System.Drawing.Size(260, 80)
        Me.btn3.Tag = "3"
        Me.btn3.Text = ""
        '
        'btn2
        '
        Me.btn2.Location = New System.Drawing.Point(266, 0)
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(260, 80)
        Me.btn2.Tag = "2"
        Me.btn2.Text = ""
        '
        'btn1
        '
        Me.btn1.Location = New System.Drawing.Point(0, 0)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(260, 80)
        Me.btn1.Tag = "1"
        Me.btn1.Text = ""
        '
        'btn_Ebene1
        '
        Me.btn_Ebene1.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.btn_Ebene1.Location = New System.Drawing.Point(452, 66)
        Me.btn_Ebene1.Name = "btn_Ebene1"
        Me.btn_Ebene1.Size = New System.Drawing.Size(142, 80)
        Me.btn_Ebene1.Text = "Ebene 1"
        '
        'btn_Ebene2
        '
        Me.btn_Ebene2.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.btn_Ebene2.Location = New System.Drawing.Point(600, 66)
        Me.btn_Ebene2.Name = "btn_Ebene2"
        Me.btn_Ebene2.Size = New System.Drawing.Size(142, 80)
        Me.btn_Ebene2.Text = "Ebene 2"
        '
        'btn_Ebene3
        '
        Me.btn_Ebene3.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.btn_Ebene3.Location = New System.Drawing.Point(452, 152)
        Me.btn_Ebene3.Name = "btn_Ebene3"
        Me.btn_Ebene3.Size = New System.Drawing.Size(142, 80)
        Me.btn_Ebene3.Text = "Ebene 3"
        '
        'btn_Ebene4
        '
        Me.btn_Ebene4.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.btn_Ebene4.Location = New System.Drawing.Point(600, 152)
        Me.btn_Ebene4.Name = "btn_Ebene4"
        Me.btn_Ebene4.Size = New System.Drawing.Size(142, 80)
        Me.btn_Ebene4.Text = "Ebene 4"
        '
        'btn_zurueck
        '
        Me.btn_zurueck.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.btn_zurueck.Location = New System.Drawing.Point(452, 238)
        Me.btn_zurueck.Name = "btn_zurueck"
        Me.btn_zurueck.Size = New System.Drawing.Size(142, 80)
        Me.btn_zurueck.Text = "zurück"
        '
        'btn_Artikelliste
        '
        Me.btn_Artikelliste.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.btn_Artikelliste.Location = New System.Drawing.Point(600, 238)
        Me.btn_Artikelliste.Name = "btn_Artikelliste"
        Me.btn_Artikelliste.Size = New System.Drawing.Size(142, 80)
        Me.btn_Artikelliste.Text = "Artikelliste"
        '
        'btn_Sitzplatz
        '
        Me.btn_Sitzplatz.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.btn_Sitzplatz.Location = New System.Drawing.Point(452, 324)
        Me.btn_Sitzplatz.Name = "btn_Sitzplatz"
        Me.btn_Sitzplatz.Size = New System.Drawing.Size(142, 80)
        Me.btn_Sitzplatz.Text = "Sitzplatz"
        '
        'btn_tischsplitten
        '
        Me.btn_tischsplitten.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.btn_tischsplitten.Location = New System.Drawing.Point(600, 324)
        Me.btn_tischsplitten.Name = "btn_tischsplitten"
        Me.btn_tischsplitten.Size = New System.Drawing.Size(142, 80)
        Me.btn_tischsplitten.Text = "Tisch splitten"
        '
        'btn_modifikation
        '
        Me.btn_modifikation.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.btn_modifikation.Location = New System.Drawing.Point(452, 410)
        Me.btn_modifikation.Name = "btn_modifikation"
        Me.btn_modifikation.Size = New System.Drawing.Size(142, 80)
        Me.btn_modifikation.Text = "Änderung"
        '
        'btn_Plus
        '
        Me.btn_Plus.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.btn_Plus.Location = New System.Drawing.Point(600, 410)
        Me.btn_Plus.Name = "btn_Plus"
        Me.btn_Plus.Size = New System.Drawing.Size(142, 80)
        Me.btn_Plus.Text = "+1"
        '
        'btn_Storno
        '
        Me.btn_Storno.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.btn_Storno.Location = New System.Drawing.Point(452, 496)
        Me.btn_Storno.Name = "btn_Storno"
        Me.btn_Storno.Size = New System.Drawing.Size(142, 80)
        Me.btn_Storno.Text = "Storno"
        '
        'btn_abbrechen
        '
        Me.btn_abbrechen.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.btn_abbrechen.BackColor = System.Drawing.Color.LightCoral
        Me.btn_abbrechen.Location = New System.Drawing.Point(452, 668)
        Me.btn_abbrechen.Name = "btn_abbrechen"
        Me.btn_abbrechen.Size = New System.Drawing.Size(142, 80)
        Me.btn_abbrechen.Text = "Abbrechen"
        Me.btn_abbrechen.UseVisualStyleBackColor = False
        '
        'btn_fertig
        '
        Me.btn_fertig.Font = New System.Drawing.Font("Tahoma", 12!)
        Me.btn_fertig.BackColor = System.Drawing.Color.LightGreen
        Me.btn_fertig.Location = New System.Drawing.Point(600, 668)
        Me.btn_fertig.Name = "btn_fertig"
        Me.btn_fertig.Size = New System.Drawing.Size(142, 80)
        Me.btn_fertig.Text = "Fertig"
        Me.btn_fertig.UseVisualStyleBackColor = False
        '
        'PictureBox_Keyboard
        '
        Me.PictureBox_Keyboard.Location = New System.Drawing.Point(600, 496)
        Me.PictureBox_Keyboard.Name = "PictureBox_Keyboard"
        Me.PictureBox_Keyboard.Size = New System.Drawing.Size(142, 80)
        Me.PictureBox_Keyboard.BackColor = System.Drawing.Color.Silver
        Me.PictureBox_Keyboard.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(452, 582)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(142, 80)
        '
        'frm_buchen
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1280, 800)
        Me.Controls.Add(Me.Panel_handschriftlich)
        Me.Controls.Add(Me.Panel_Barcode)
        Me.Controls.Add(Me.Panel_Inputbox)
        Me.Controls.Add(Me.Panel_Aenderungen)
        Me.Controls.Add(Me.Panel_Splitt)
        Me.Controls.Add(Me.Panel_Allergiker)
        Me.Controls.Add(Me.ListBox_Artikel)
        Me.Controls.Add(Me.Panel_Fernabruf)
        Me.Controls.Add(Me.Panel_Sitzplatz)
        Me.Controls.Add(Me.Panel_Titel)
        Me.Controls.Add(Me.ListBox_Buchung)
        Me.Controls.Add(Me.Panel_Touchtasten)
        Me.Controls.Add(Me.btn_Ebene1)
        Me.Controls.Add(Me.btn_Ebene2)
        Me.Controls.Add(Me.btn_Ebene3)
        Me.Controls.Add(Me.btn_Ebene4)
        Me.Controls.Add(Me.btn_zurueck)
        Me.Controls.Add(Me.btn_Artikelliste)
        Me.Controls.Add(Me.btn_Sitzplatz)
        Me.Controls.Add(Me.btn_tischsplitten)
        Me.Controls.Add(Me.btn_modifikation)
        Me.Controls.Add(Me.btn_Plus)
        Me.Controls.Add(Me.btn_Storno)
        Me.Controls.Add(Me.btn_abbrechen)
        Me.Controls.Add(Me.btn_fertig)
        Me.Controls.Add(Me.PictureBox_Keyboard)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frm_buchen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Buchen"
        Me.Panel_handschriftlich.ResumeLayout(False)
        Me.Panel_Barcode.ResumeLayout(False)
        Me.Panel_Inputbox.ResumeLayout(False)
        Me.Panel_Aenderungen.ResumeLayout(False)
        Me.Panel_Splitt.ResumeLayout(False)
        Me.Panel_Allergiker.ResumeLayout(False)
        Me.Panel_Fernabruf.ResumeLayout(False)
        Me.Panel_Sitzplatz.ResumeLayout(False)
        Me.Panel_Titel.ResumeLayout(False)
        Me.Panel_sendenempfangen.ResumeLayout(False)
        Me.Panel_Touchtasten.ResumeLayout(False)
        CType(Me.PictureBox_Handschriftlich, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Keyboard, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub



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
    Friend WithEvents btn_Sitzplatz As System.Windows.Forms.Button
    Friend WithEvents btn_Ebene4 As System.Windows.Forms.Button
    Friend WithEvents btn_Ebene1 As System.Windows.Forms.Button
    Friend WithEvents btn_Ebene3 As System.Windows.Forms.Button
    Friend WithEvents btn_fertig As System.Windows.Forms.Button
    Friend WithEvents btn_Ebene2 As System.Windows.Forms.Button
    Friend WithEvents btn_Artikelliste As Button
    Friend WithEvents btn_zurueck As Button
    Friend WithEvents ListBox_Artikel As ListBox
    Friend WithEvents Panel_Barcode As Panel
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Button_BarcodeSchliessen As Button
    Friend WithEvents textbox_Barcode As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Panel_Sitzplatz As Panel
    Friend WithEvents btn_AlleZeigen As Button
    Friend WithEvents btn_Platz10 As Button
    Friend WithEvents btn_Platz9 As Button
    Friend WithEvents btn_Platz8 As Button
    Friend WithEvents btn_Platz7 As Button
    Friend WithEvents btn_Platz6 As Button
    Friend WithEvents btn_Platz5 As Button
    Friend WithEvents btn_Platz4 As Button
    Friend WithEvents btn_Platz3 As Button
    Friend WithEvents btn_Platz2 As Button
    Friend WithEvents btn_Platz1 As Button
    Friend WithEvents btn_Platz0 As Button
    Friend WithEvents Label1 As Label
End Class
