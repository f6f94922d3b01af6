<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_hauptform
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_hauptform))
        Me.Panel_main = New System.Windows.Forms.Panel()
        Me.lbl_entnommeneArtikel1 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label_Sendepuffer1 = New System.Windows.Forms.Label()
        Me.CheckBox_Fehler = New System.Windows.Forms.CheckBox()
        Me.lbl_entnommeneArtikel = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lbl_Comparameter = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label_Sendepuffer = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBox_Tisch = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox_Kellner = New System.Windows.Forms.ComboBox()
        Me.lbl_Empfang = New System.Windows.Forms.Label()
        Me.Panel_aktiv = New System.Windows.Forms.Panel()
        Me.lbl_aktiv = New System.Windows.Forms.Label()
        Me.lbl_status = New System.Windows.Forms.Label()
        Me.Panel_vollbild = New System.Windows.Forms.Panel()
        Me.lbl_vollbild = New System.Windows.Forms.Label()
        Me.Panel_DebitKredit = New System.Windows.Forms.Panel()
        Me.Lbl_DebitKredit = New System.Windows.Forms.Label()
        Me.Panel_R6 = New System.Windows.Forms.Panel()
        Me.lbl_R6 = New System.Windows.Forms.Label()
        Me.Panel_R5 = New System.Windows.Forms.Panel()
        Me.lbl_R5 = New System.Windows.Forms.Label()
        Me.Panel_R4 = New System.Windows.Forms.Panel()
        Me.lbl_R4 = New System.Windows.Forms.Label()
        Me.Panel_R3 = New System.Windows.Forms.Panel()
        Me.lbl_R3 = New System.Windows.Forms.Label()
        Me.Panel_R2 = New System.Windows.Forms.Panel()
        Me.lbl_R2 = New System.Windows.Forms.Label()
        Me.Panel_R1 = New System.Windows.Forms.Panel()
        Me.lbl_R1 = New System.Windows.Forms.Label()
        Me.Panel_L6 = New System.Windows.Forms.Panel()
        Me.lbl_L6 = New System.Windows.Forms.Label()
        Me.Panel_L5 = New System.Windows.Forms.Panel()
        Me.lbl_L5 = New System.Windows.Forms.Label()
        Me.Panel_L4 = New System.Windows.Forms.Panel()
        Me.lbl_L4 = New System.Windows.Forms.Label()
        Me.Panel_L3 = New System.Windows.Forms.Panel()
        Me.lbl_L3 = New System.Windows.Forms.Label()
        Me.Panel_L2 = New System.Windows.Forms.Panel()
        Me.lbl_L2 = New System.Windows.Forms.Label()
        Me.Panel_L1 = New System.Windows.Forms.Panel()
        Me.lbl_L1 = New System.Windows.Forms.Label()
        Me.panel_setup = New System.Windows.Forms.Panel()
        Me.lbl_setup = New System.Windows.Forms.Label()
        Me.Panel_clear = New System.Windows.Forms.Panel()
        Me.lbl_clear = New System.Windows.Forms.Label()
        Me.Panel_End = New System.Windows.Forms.Panel()
        Me.lbl_end = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.lbl_Version = New System.Windows.Forms.Label()
        Me.Panel_main.SuspendLayout()
        Me.Panel_aktiv.SuspendLayout()
        Me.Panel_vollbild.SuspendLayout()
        Me.Panel_DebitKredit.SuspendLayout()
        Me.Panel_R6.SuspendLayout()
        Me.Panel_R5.SuspendLayout()
        Me.Panel_R4.SuspendLayout()
        Me.Panel_R3.SuspendLayout()
        Me.Panel_R2.SuspendLayout()
        Me.Panel_R1.SuspendLayout()
        Me.Panel_L6.SuspendLayout()
        Me.Panel_L5.SuspendLayout()
        Me.Panel_L4.SuspendLayout()
        Me.Panel_L3.SuspendLayout()
        Me.Panel_L2.SuspendLayout()
        Me.Panel_L1.SuspendLayout()
        Me.panel_setup.SuspendLayout()
        Me.Panel_clear.SuspendLayout()
        Me.Panel_End.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel_main
        '
        Me.Panel_main.BackgroundImage = CType(resources.GetObject("Panel_main.BackgroundImage"), System.Drawing.Image)
        Me.Panel_main.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel_main.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_main.Controls.Add(Me.lbl_Version)
        Me.Panel_main.Controls.Add(Me.lbl_entnommeneArtikel1)
        Me.Panel_main.Controls.Add(Me.Label41)
        Me.Panel_main.Controls.Add(Me.Label_Sendepuffer1)
        Me.Panel_main.Controls.Add(Me.CheckBox_Fehler)
        Me.Panel_main.Controls.Add(Me.lbl_entnommeneArtikel)
        Me.Panel_main.Controls.Add(Me.Label4)
        Me.Panel_main.Controls.Add(Me.lbl_Comparameter)
        Me.Panel_main.Controls.Add(Me.Label3)
        Me.Panel_main.Controls.Add(Me.Label_Sendepuffer)
        Me.Panel_main.Controls.Add(Me.Label2)
        Me.Panel_main.Controls.Add(Me.ComboBox_Tisch)
        Me.Panel_main.Controls.Add(Me.Label1)
        Me.Panel_main.Controls.Add(Me.ComboBox_Kellner)
        Me.Panel_main.Controls.Add(Me.lbl_Empfang)
        Me.Panel_main.Controls.Add(Me.Panel_aktiv)
        Me.Panel_main.Controls.Add(Me.lbl_status)
        Me.Panel_main.Controls.Add(Me.Panel_vollbild)
        Me.Panel_main.Controls.Add(Me.Panel_DebitKredit)
        Me.Panel_main.Controls.Add(Me.Panel_R6)
        Me.Panel_main.Controls.Add(Me.Panel_R5)
        Me.Panel_main.Controls.Add(Me.Panel_R4)
        Me.Panel_main.Controls.Add(Me.Panel_R3)
        Me.Panel_main.Controls.Add(Me.Panel_R2)
        Me.Panel_main.Controls.Add(Me.Panel_R1)
        Me.Panel_main.Controls.Add(Me.Panel_L6)
        Me.Panel_main.Controls.Add(Me.Panel_L5)
        Me.Panel_main.Controls.Add(Me.Panel_L4)
        Me.Panel_main.Controls.Add(Me.Panel_L3)
        Me.Panel_main.Controls.Add(Me.Panel_L2)
        Me.Panel_main.Controls.Add(Me.Panel_L1)
        Me.Panel_main.Controls.Add(Me.panel_setup)
        Me.Panel_main.Controls.Add(Me.Panel_clear)
        Me.Panel_main.Controls.Add(Me.Panel_End)
        Me.Panel_main.Location = New System.Drawing.Point(12, 12)
        Me.Panel_main.Name = "Panel_main"
        Me.Panel_main.Size = New System.Drawing.Size(1024, 768)
        Me.Panel_main.TabIndex = 0
        '
        'lbl_entnommeneArtikel1
        '
        Me.lbl_entnommeneArtikel1.BackColor = System.Drawing.Color.Red
        Me.lbl_entnommeneArtikel1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_entnommeneArtikel1.ForeColor = System.Drawing.Color.Black
        Me.lbl_entnommeneArtikel1.Location = New System.Drawing.Point(573, 548)
        Me.lbl_entnommeneArtikel1.Name = "lbl_entnommeneArtikel1"
        Me.lbl_entnommeneArtikel1.Size = New System.Drawing.Size(252, 24)
        Me.lbl_entnommeneArtikel1.TabIndex = 47
        Me.lbl_entnommeneArtikel1.Text = "0 Artikel im Sendepuffer"
        Me.lbl_entnommeneArtikel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label41
        '
        Me.Label41.BackColor = System.Drawing.Color.Red
        Me.Label41.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.Black
        Me.Label41.Location = New System.Drawing.Point(573, 419)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(252, 24)
        Me.Label41.TabIndex = 46
        Me.Label41.Text = "ENTNOMMENE   ARTIKEL"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_Sendepuffer1
        '
        Me.Label_Sendepuffer1.BackColor = System.Drawing.Color.Transparent
        Me.Label_Sendepuffer1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Sendepuffer1.ForeColor = System.Drawing.Color.Red
        Me.Label_Sendepuffer1.Location = New System.Drawing.Point(573, 452)
        Me.Label_Sendepuffer1.Name = "Label_Sendepuffer1"
        Me.Label_Sendepuffer1.Size = New System.Drawing.Size(252, 92)
        Me.Label_Sendepuffer1.TabIndex = 45
        '
        'CheckBox_Fehler
        '
        Me.CheckBox_Fehler.AutoSize = True
        Me.CheckBox_Fehler.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox_Fehler.ForeColor = System.Drawing.Color.Gray
        Me.CheckBox_Fehler.Location = New System.Drawing.Point(854, 146)
        Me.CheckBox_Fehler.Name = "CheckBox_Fehler"
        Me.CheckBox_Fehler.Size = New System.Drawing.Size(134, 17)
        Me.CheckBox_Fehler.TabIndex = 44
        Me.CheckBox_Fehler.Text = "Kredit Fehler simulieren"
        Me.CheckBox_Fehler.UseVisualStyleBackColor = False
        '
        'lbl_entnommeneArtikel
        '
        Me.lbl_entnommeneArtikel.BackColor = System.Drawing.Color.Lime
        Me.lbl_entnommeneArtikel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_entnommeneArtikel.ForeColor = System.Drawing.Color.Black
        Me.lbl_entnommeneArtikel.Location = New System.Drawing.Point(573, 384)
        Me.lbl_entnommeneArtikel.Name = "lbl_entnommeneArtikel"
        Me.lbl_entnommeneArtikel.Size = New System.Drawing.Size(252, 24)
        Me.lbl_entnommeneArtikel.TabIndex = 43
        Me.lbl_entnommeneArtikel.Text = "0 Artikel im Sendepuffer"
        Me.lbl_entnommeneArtikel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Lime
        Me.Label4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(573, 255)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(252, 24)
        Me.Label4.TabIndex = 42
        Me.Label4.Text = "ENTNOMMENE   ARTIKEL"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_Comparameter
        '
        Me.lbl_Comparameter.BackColor = System.Drawing.Color.Yellow
        Me.lbl_Comparameter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Comparameter.ForeColor = System.Drawing.Color.Black
        Me.lbl_Comparameter.Location = New System.Drawing.Point(73, 551)
        Me.lbl_Comparameter.Name = "lbl_Comparameter"
        Me.lbl_Comparameter.Size = New System.Drawing.Size(252, 24)
        Me.lbl_Comparameter.TabIndex = 41
        Me.lbl_Comparameter.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Yellow
        Me.Label3.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(73, 255)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(252, 24)
        Me.Label3.TabIndex = 40
        Me.Label3.Text = "SERIELLE KOMMUNIKATION"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_Sendepuffer
        '
        Me.Label_Sendepuffer.BackColor = System.Drawing.Color.Transparent
        Me.Label_Sendepuffer.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Sendepuffer.ForeColor = System.Drawing.Color.Lime
        Me.Label_Sendepuffer.Location = New System.Drawing.Point(573, 288)
        Me.Label_Sendepuffer.Name = "Label_Sendepuffer"
        Me.Label_Sendepuffer.Size = New System.Drawing.Size(252, 92)
        Me.Label_Sendepuffer.TabIndex = 39
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Gray
        Me.Label2.Location = New System.Drawing.Point(196, 142)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 24)
        Me.Label2.TabIndex = 37
        Me.Label2.Text = "Tisch:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox_Tisch
        '
        Me.ComboBox_Tisch.BackColor = System.Drawing.Color.Black
        Me.ComboBox_Tisch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox_Tisch.ForeColor = System.Drawing.Color.Silver
        Me.ComboBox_Tisch.FormattingEnabled = True
        Me.ComboBox_Tisch.Items.AddRange(New Object() {"1", "2", "3", "50", "90", "111", "222", "333"})
        Me.ComboBox_Tisch.Location = New System.Drawing.Point(241, 144)
        Me.ComboBox_Tisch.Name = "ComboBox_Tisch"
        Me.ComboBox_Tisch.Size = New System.Drawing.Size(72, 21)
        Me.ComboBox_Tisch.TabIndex = 36
        Me.ComboBox_Tisch.Text = "1"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Gray
        Me.Label1.Location = New System.Drawing.Point(32, 142)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 24)
        Me.Label1.TabIndex = 35
        Me.Label1.Text = "Kellner:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ComboBox_Kellner
        '
        Me.ComboBox_Kellner.BackColor = System.Drawing.Color.Black
        Me.ComboBox_Kellner.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox_Kellner.ForeColor = System.Drawing.Color.Silver
        Me.ComboBox_Kellner.FormattingEnabled = True
        Me.ComboBox_Kellner.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "10", "16", "32", "64"})
        Me.ComboBox_Kellner.Location = New System.Drawing.Point(88, 144)
        Me.ComboBox_Kellner.Name = "ComboBox_Kellner"
        Me.ComboBox_Kellner.Size = New System.Drawing.Size(72, 21)
        Me.ComboBox_Kellner.TabIndex = 34
        Me.ComboBox_Kellner.Text = "1"
        '
        'lbl_Empfang
        '
        Me.lbl_Empfang.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Empfang.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Empfang.ForeColor = System.Drawing.Color.Yellow
        Me.lbl_Empfang.Location = New System.Drawing.Point(73, 288)
        Me.lbl_Empfang.Name = "lbl_Empfang"
        Me.lbl_Empfang.Size = New System.Drawing.Size(252, 257)
        Me.lbl_Empfang.TabIndex = 33
        '
        'Panel_aktiv
        '
        Me.Panel_aktiv.BackgroundImage = CType(resources.GetObject("Panel_aktiv.BackgroundImage"), System.Drawing.Image)
        Me.Panel_aktiv.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel_aktiv.Controls.Add(Me.lbl_aktiv)
        Me.Panel_aktiv.Location = New System.Drawing.Point(766, 34)
        Me.Panel_aktiv.Name = "Panel_aktiv"
        Me.Panel_aktiv.Size = New System.Drawing.Size(125, 49)
        Me.Panel_aktiv.TabIndex = 32
        '
        'lbl_aktiv
        '
        Me.lbl_aktiv.BackColor = System.Drawing.Color.Transparent
        Me.lbl_aktiv.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_aktiv.ForeColor = System.Drawing.Color.Silver
        Me.lbl_aktiv.Location = New System.Drawing.Point(0, 0)
        Me.lbl_aktiv.Name = "lbl_aktiv"
        Me.lbl_aktiv.Size = New System.Drawing.Size(125, 49)
        Me.lbl_aktiv.TabIndex = 13
        Me.lbl_aktiv.Text = "starten"
        Me.lbl_aktiv.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_status
        '
        Me.lbl_status.BackColor = System.Drawing.Color.Transparent
        Me.lbl_status.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_status.ForeColor = System.Drawing.Color.Gray
        Me.lbl_status.Location = New System.Drawing.Point(634, 83)
        Me.lbl_status.Name = "lbl_status"
        Me.lbl_status.Size = New System.Drawing.Size(385, 24)
        Me.lbl_status.TabIndex = 31
        Me.lbl_status.Text = "lbl_status"
        Me.lbl_status.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel_vollbild
        '
        Me.Panel_vollbild.BackgroundImage = CType(resources.GetObject("Panel_vollbild.BackgroundImage"), System.Drawing.Image)
        Me.Panel_vollbild.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel_vollbild.Controls.Add(Me.lbl_vollbild)
        Me.Panel_vollbild.Location = New System.Drawing.Point(967, 13)
        Me.Panel_vollbild.Name = "Panel_vollbild"
        Me.Panel_vollbild.Size = New System.Drawing.Size(46, 36)
        Me.Panel_vollbild.TabIndex = 30
        '
        'lbl_vollbild
        '
        Me.lbl_vollbild.BackColor = System.Drawing.Color.Transparent
        Me.lbl_vollbild.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_vollbild.ForeColor = System.Drawing.Color.Silver
        Me.lbl_vollbild.Location = New System.Drawing.Point(0, 9)
        Me.lbl_vollbild.Name = "lbl_vollbild"
        Me.lbl_vollbild.Size = New System.Drawing.Size(46, 27)
        Me.lbl_vollbild.TabIndex = 13
        Me.lbl_vollbild.Text = "Vollbild"
        Me.lbl_vollbild.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel_DebitKredit
        '
        Me.Panel_DebitKredit.BackgroundImage = CType(resources.GetObject("Panel_DebitKredit.BackgroundImage"), System.Drawing.Image)
        Me.Panel_DebitKredit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel_DebitKredit.Controls.Add(Me.Lbl_DebitKredit)
        Me.Panel_DebitKredit.Location = New System.Drawing.Point(35, 682)
        Me.Panel_DebitKredit.Name = "Panel_DebitKredit"
        Me.Panel_DebitKredit.Size = New System.Drawing.Size(125, 49)
        Me.Panel_DebitKredit.TabIndex = 29
        '
        'Lbl_DebitKredit
        '
        Me.Lbl_DebitKredit.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_DebitKredit.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_DebitKredit.ForeColor = System.Drawing.Color.White
        Me.Lbl_DebitKredit.Location = New System.Drawing.Point(0, 0)
        Me.Lbl_DebitKredit.Name = "Lbl_DebitKredit"
        Me.Lbl_DebitKredit.Size = New System.Drawing.Size(125, 49)
        Me.Lbl_DebitKredit.TabIndex = 13
        Me.Lbl_DebitKredit.Text = "Kredit / Debit"
        Me.Lbl_DebitKredit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel_R6
        '
        Me.Panel_R6.BackgroundImage = CType(resources.GetObject("Panel_R6.BackgroundImage"), System.Drawing.Image)
        Me.Panel_R6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel_R6.Controls.Add(Me.lbl_R6)
        Me.Panel_R6.Location = New System.Drawing.Point(854, 537)
        Me.Panel_R6.Name = "Panel_R6"
        Me.Panel_R6.Size = New System.Drawing.Size(125, 49)
        Me.Panel_R6.TabIndex = 28
        '
        'lbl_R6
        '
        Me.lbl_R6.BackColor = System.Drawing.Color.Transparent
        Me.lbl_R6.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_R6.ForeColor = System.Drawing.Color.Silver
        Me.lbl_R6.Location = New System.Drawing.Point(0, 0)
        Me.lbl_R6.Name = "lbl_R6"
        Me.lbl_R6.Size = New System.Drawing.Size(125, 49)
        Me.lbl_R6.TabIndex = 14
        Me.lbl_R6.Text = "Heißwasser"
        Me.lbl_R6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel_R5
        '
        Me.Panel_R5.BackgroundImage = CType(resources.GetObject("Panel_R5.BackgroundImage"), System.Drawing.Image)
        Me.Panel_R5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel_R5.Controls.Add(Me.lbl_R5)
        Me.Panel_R5.Location = New System.Drawing.Point(854, 478)
        Me.Panel_R5.Name = "Panel_R5"
        Me.Panel_R5.Size = New System.Drawing.Size(125, 49)
        Me.Panel_R5.TabIndex = 27
        '
        'lbl_R5
        '
        Me.lbl_R5.BackColor = System.Drawing.Color.Transparent
        Me.lbl_R5.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_R5.ForeColor = System.Drawing.Color.Silver
        Me.lbl_R5.Location = New System.Drawing.Point(0, 0)
        Me.lbl_R5.Name = "lbl_R5"
        Me.lbl_R5.Size = New System.Drawing.Size(125, 49)
        Me.lbl_R5.TabIndex = 14
        Me.lbl_R5.Text = "H. Schoko"
        Me.lbl_R5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel_R4
        '
        Me.Panel_R4.BackgroundImage = CType(resources.GetObject("Panel_R4.BackgroundImage"), System.Drawing.Image)
        Me.Panel_R4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel_R4.Controls.Add(Me.lbl_R4)
        Me.Panel_R4.Location = New System.Drawing.Point(854, 419)
        Me.Panel_R4.Name = "Panel_R4"
        Me.Panel_R4.Size = New System.Drawing.Size(125, 49)
        Me.Panel_R4.TabIndex = 26
        '
        'lbl_R4
        '
        Me.lbl_R4.BackColor = System.Drawing.Color.Transparent
        Me.lbl_R4.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_R4.ForeColor = System.Drawing.Color.Silver
        Me.lbl_R4.Location = New System.Drawing.Point(0, 0)
        Me.lbl_R4.Name = "lbl_R4"
        Me.lbl_R4.Size = New System.Drawing.Size(125, 49)
        Me.lbl_R4.TabIndex = 14
        Me.lbl_R4.Text = "Capuccino"
        Me.lbl_R4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel_R3
        '
        Me.Panel_R3.BackgroundImage = CType(resources.GetObject("Panel_R3.BackgroundImage"), System.Drawing.Image)
        Me.Panel_R3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel_R3.Controls.Add(Me.lbl_R3)
        Me.Panel_R3.Location = New System.Drawing.Point(854, 359)
        Me.Panel_R3.Name = "Panel_R3"
        Me.Panel_R3.Size = New System.Drawing.Size(125, 49)
        Me.Panel_R3.TabIndex = 25
        '
        'lbl_R3
        '
        Me.lbl_R3.BackColor = System.Drawing.Color.Transparent
        Me.lbl_R3.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_R3.ForeColor = System.Drawing.Color.Silver
        Me.lbl_R3.Location = New System.Drawing.Point(0, 0)
        Me.lbl_R3.Name = "lbl_R3"
        Me.lbl_R3.Size = New System.Drawing.Size(125, 49)
        Me.lbl_R3.TabIndex = 14
        Me.lbl_R3.Text = "Melange"
        Me.lbl_R3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel_R2
        '
        Me.Panel_R2.BackgroundImage = CType(resources.GetObject("Panel_R2.BackgroundImage"), System.Drawing.Image)
        Me.Panel_R2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel_R2.Controls.Add(Me.lbl_R2)
        Me.Panel_R2.Location = New System.Drawing.Point(854, 301)
        Me.Panel_R2.Name = "Panel_R2"
        Me.Panel_R2.Size = New System.Drawing.Size(125, 49)
        Me.Panel_R2.TabIndex = 24
        '
        'lbl_R2
        '
        Me.lbl_R2.BackColor = System.Drawing.Color.Transparent
        Me.lbl_R2.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_R2.ForeColor = System.Drawing.Color.Silver
        Me.lbl_R2.Location = New System.Drawing.Point(0, 0)
        Me.lbl_R2.Name = "lbl_R2"
        Me.lbl_R2.Size = New System.Drawing.Size(125, 49)
        Me.lbl_R2.TabIndex = 14
        Me.lbl_R2.Text = "gr. Espresso"
        Me.lbl_R2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel_R1
        '
        Me.Panel_R1.BackgroundImage = CType(resources.GetObject("Panel_R1.BackgroundImage"), System.Drawing.Image)
        Me.Panel_R1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel_R1.Controls.Add(Me.lbl_R1)
        Me.Panel_R1.Location = New System.Drawing.Point(854, 243)
        Me.Panel_R1.Name = "Panel_R1"
        Me.Panel_R1.Size = New System.Drawing.Size(125, 49)
        Me.Panel_R1.TabIndex = 23
        '
        'lbl_R1
        '
        Me.lbl_R1.BackColor = System.Drawing.Color.Transparent
        Me.lbl_R1.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_R1.ForeColor = System.Drawing.Color.Silver
        Me.lbl_R1.Location = New System.Drawing.Point(0, 0)
        Me.lbl_R1.Name = "lbl_R1"
        Me.lbl_R1.Size = New System.Drawing.Size(125, 49)
        Me.lbl_R1.TabIndex = 14
        Me.lbl_R1.Text = "kl. Espresso"
        Me.lbl_R1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel_L6
        '
        Me.Panel_L6.BackgroundImage = CType(resources.GetObject("Panel_L6.BackgroundImage"), System.Drawing.Image)
        Me.Panel_L6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel_L6.Controls.Add(Me.lbl_L6)
        Me.Panel_L6.Location = New System.Drawing.Point(344, 537)
        Me.Panel_L6.Name = "Panel_L6"
        Me.Panel_L6.Size = New System.Drawing.Size(125, 49)
        Me.Panel_L6.TabIndex = 22
        '
        'lbl_L6
        '
        Me.lbl_L6.BackColor = System.Drawing.Color.Transparent
        Me.lbl_L6.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_L6.ForeColor = System.Drawing.Color.Silver
        Me.lbl_L6.Location = New System.Drawing.Point(0, 0)
        Me.lbl_L6.Name = "lbl_L6"
        Me.lbl_L6.Size = New System.Drawing.Size(125, 49)
        Me.lbl_L6.TabIndex = 14
        Me.lbl_L6.Text = "0,25l Sprite"
        Me.lbl_L6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel_L5
        '
        Me.Panel_L5.BackgroundImage = CType(resources.GetObject("Panel_L5.BackgroundImage"), System.Drawing.Image)
        Me.Panel_L5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel_L5.Controls.Add(Me.lbl_L5)
        Me.Panel_L5.Location = New System.Drawing.Point(344, 478)
        Me.Panel_L5.Name = "Panel_L5"
        Me.Panel_L5.Size = New System.Drawing.Size(125, 49)
        Me.Panel_L5.TabIndex = 21
        '
        'lbl_L5
        '
        Me.lbl_L5.BackColor = System.Drawing.Color.Transparent
        Me.lbl_L5.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_L5.ForeColor = System.Drawing.Color.Silver
        Me.lbl_L5.Location = New System.Drawing.Point(0, 0)
        Me.lbl_L5.Name = "lbl_L5"
        Me.lbl_L5.Size = New System.Drawing.Size(125, 49)
        Me.lbl_L5.TabIndex = 14
        Me.lbl_L5.Text = "1/4 Spritzer"
        Me.lbl_L5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel_L4
        '
        Me.Panel_L4.BackgroundImage = CType(resources.GetObject("Panel_L4.BackgroundImage"), System.Drawing.Image)
        Me.Panel_L4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel_L4.Controls.Add(Me.lbl_L4)
        Me.Panel_L4.Location = New System.Drawing.Point(344, 419)
        Me.Panel_L4.Name = "Panel_L4"
        Me.Panel_L4.Size = New System.Drawing.Size(125, 49)
        Me.Panel_L4.TabIndex = 20
        '
        'lbl_L4
        '
        Me.lbl_L4.BackColor = System.Drawing.Color.Transparent
        Me.lbl_L4.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_L4.ForeColor = System.Drawing.Color.Silver
        Me.lbl_L4.Location = New System.Drawing.Point(0, 0)
        Me.lbl_L4.Name = "lbl_L4"
        Me.lbl_L4.Size = New System.Drawing.Size(125, 49)
        Me.lbl_L4.TabIndex = 14
        Me.lbl_L4.Text = "1/8 Weißw."
        Me.lbl_L4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel_L3
        '
        Me.Panel_L3.BackgroundImage = CType(resources.GetObject("Panel_L3.BackgroundImage"), System.Drawing.Image)
        Me.Panel_L3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel_L3.Controls.Add(Me.lbl_L3)
        Me.Panel_L3.Location = New System.Drawing.Point(344, 359)
        Me.Panel_L3.Name = "Panel_L3"
        Me.Panel_L3.Size = New System.Drawing.Size(125, 49)
        Me.Panel_L3.TabIndex = 19
        '
        'lbl_L3
        '
        Me.lbl_L3.BackColor = System.Drawing.Color.Transparent
        Me.lbl_L3.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_L3.ForeColor = System.Drawing.Color.Silver
        Me.lbl_L3.Location = New System.Drawing.Point(0, 0)
        Me.lbl_L3.Name = "lbl_L3"
        Me.lbl_L3.Size = New System.Drawing.Size(125, 49)
        Me.lbl_L3.TabIndex = 14
        Me.lbl_L3.Text = "1/8 Soda"
        Me.lbl_L3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel_L2
        '
        Me.Panel_L2.BackgroundImage = CType(resources.GetObject("Panel_L2.BackgroundImage"), System.Drawing.Image)
        Me.Panel_L2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel_L2.Controls.Add(Me.lbl_L2)
        Me.Panel_L2.Location = New System.Drawing.Point(344, 301)
        Me.Panel_L2.Name = "Panel_L2"
        Me.Panel_L2.Size = New System.Drawing.Size(125, 49)
        Me.Panel_L2.TabIndex = 18
        '
        'lbl_L2
        '
        Me.lbl_L2.BackColor = System.Drawing.Color.Transparent
        Me.lbl_L2.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_L2.ForeColor = System.Drawing.Color.Silver
        Me.lbl_L2.Location = New System.Drawing.Point(0, 0)
        Me.lbl_L2.Name = "lbl_L2"
        Me.lbl_L2.Size = New System.Drawing.Size(125, 49)
        Me.lbl_L2.TabIndex = 14
        Me.lbl_L2.Text = "0,25l Fanta"
        Me.lbl_L2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel_L1
        '
        Me.Panel_L1.BackgroundImage = CType(resources.GetObject("Panel_L1.BackgroundImage"), System.Drawing.Image)
        Me.Panel_L1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel_L1.Controls.Add(Me.lbl_L1)
        Me.Panel_L1.Location = New System.Drawing.Point(344, 243)
        Me.Panel_L1.Name = "Panel_L1"
        Me.Panel_L1.Size = New System.Drawing.Size(125, 49)
        Me.Panel_L1.TabIndex = 17
        '
        'lbl_L1
        '
        Me.lbl_L1.BackColor = System.Drawing.Color.Transparent
        Me.lbl_L1.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_L1.ForeColor = System.Drawing.Color.Silver
        Me.lbl_L1.Location = New System.Drawing.Point(0, 0)
        Me.lbl_L1.Name = "lbl_L1"
        Me.lbl_L1.Size = New System.Drawing.Size(125, 49)
        Me.lbl_L1.TabIndex = 14
        Me.lbl_L1.Text = "0,25l Cola"
        Me.lbl_L1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panel_setup
        '
        Me.panel_setup.BackgroundImage = CType(resources.GetObject("panel_setup.BackgroundImage"), System.Drawing.Image)
        Me.panel_setup.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.panel_setup.Controls.Add(Me.lbl_setup)
        Me.panel_setup.Location = New System.Drawing.Point(317, 682)
        Me.panel_setup.Name = "panel_setup"
        Me.panel_setup.Size = New System.Drawing.Size(125, 49)
        Me.panel_setup.TabIndex = 16
        '
        'lbl_setup
        '
        Me.lbl_setup.BackColor = System.Drawing.Color.Transparent
        Me.lbl_setup.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_setup.ForeColor = System.Drawing.Color.Silver
        Me.lbl_setup.Location = New System.Drawing.Point(0, 0)
        Me.lbl_setup.Name = "lbl_setup"
        Me.lbl_setup.Size = New System.Drawing.Size(125, 49)
        Me.lbl_setup.TabIndex = 12
        Me.lbl_setup.Text = "Setup"
        Me.lbl_setup.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel_clear
        '
        Me.Panel_clear.BackgroundImage = CType(resources.GetObject("Panel_clear.BackgroundImage"), System.Drawing.Image)
        Me.Panel_clear.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel_clear.Controls.Add(Me.lbl_clear)
        Me.Panel_clear.Location = New System.Drawing.Point(451, 682)
        Me.Panel_clear.Name = "Panel_clear"
        Me.Panel_clear.Size = New System.Drawing.Size(125, 49)
        Me.Panel_clear.TabIndex = 15
        '
        'lbl_clear
        '
        Me.lbl_clear.BackColor = System.Drawing.Color.Transparent
        Me.lbl_clear.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_clear.ForeColor = System.Drawing.Color.Silver
        Me.lbl_clear.Location = New System.Drawing.Point(0, 0)
        Me.lbl_clear.Name = "lbl_clear"
        Me.lbl_clear.Size = New System.Drawing.Size(125, 49)
        Me.lbl_clear.TabIndex = 14
        Me.lbl_clear.Text = "Clear"
        Me.lbl_clear.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel_End
        '
        Me.Panel_End.BackgroundImage = CType(resources.GetObject("Panel_End.BackgroundImage"), System.Drawing.Image)
        Me.Panel_End.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Panel_End.Controls.Add(Me.lbl_end)
        Me.Panel_End.Location = New System.Drawing.Point(586, 682)
        Me.Panel_End.Name = "Panel_End"
        Me.Panel_End.Size = New System.Drawing.Size(125, 49)
        Me.Panel_End.TabIndex = 1
        '
        'lbl_end
        '
        Me.lbl_end.BackColor = System.Drawing.Color.Transparent
        Me.lbl_end.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_end.ForeColor = System.Drawing.Color.Silver
        Me.lbl_end.Location = New System.Drawing.Point(0, 0)
        Me.lbl_end.Name = "lbl_end"
        Me.lbl_end.Size = New System.Drawing.Size(125, 49)
        Me.lbl_end.TabIndex = 13
        Me.lbl_end.Text = "End"
        Me.lbl_end.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Timer1
        '
        '
        'SerialPort1
        '
        '
        'lbl_Version
        '
        Me.lbl_Version.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Version.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Version.ForeColor = System.Drawing.Color.Gray
        Me.lbl_Version.Location = New System.Drawing.Point(317, 655)
        Me.lbl_Version.Name = "lbl_Version"
        Me.lbl_Version.Size = New System.Drawing.Size(394, 24)
        Me.lbl_Version.TabIndex = 48
        Me.lbl_Version.Text = "Version 1.0.0 vom 16.12.2014"
        Me.lbl_Version.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frm_hauptform
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.BackgroundImage = My.Resources.Carbon
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1590, 808)
        Me.Controls.Add(Me.Panel_main)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frm_hauptform"
        Me.Text = "Hauptform"
        Me.Panel_main.ResumeLayout(False)
        Me.Panel_main.PerformLayout()
        Me.Panel_aktiv.ResumeLayout(False)
        Me.Panel_vollbild.ResumeLayout(False)
        Me.Panel_DebitKredit.ResumeLayout(False)
        Me.Panel_R6.ResumeLayout(False)
        Me.Panel_R5.ResumeLayout(False)
        Me.Panel_R4.ResumeLayout(False)
        Me.Panel_R3.ResumeLayout(False)
        Me.Panel_R2.ResumeLayout(False)
        Me.Panel_R1.ResumeLayout(False)
        Me.Panel_L6.ResumeLayout(False)
        Me.Panel_L5.ResumeLayout(False)
        Me.Panel_L4.ResumeLayout(False)
        Me.Panel_L3.ResumeLayout(False)
        Me.Panel_L2.ResumeLayout(False)
        Me.Panel_L1.ResumeLayout(False)
        Me.panel_setup.ResumeLayout(False)
        Me.Panel_clear.ResumeLayout(False)
        Me.Panel_End.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel_main As System.Windows.Forms.Panel
    Friend WithEvents lbl_clear As System.Windows.Forms.Label
    Friend WithEvents lbl_end As System.Windows.Forms.Label
    Friend WithEvents lbl_setup As System.Windows.Forms.Label
    Friend WithEvents Panel_End As System.Windows.Forms.Panel
    Friend WithEvents Panel_clear As System.Windows.Forms.Panel
    Friend WithEvents panel_setup As System.Windows.Forms.Panel
    Friend WithEvents Panel_R6 As System.Windows.Forms.Panel
    Friend WithEvents lbl_R6 As System.Windows.Forms.Label
    Friend WithEvents Panel_R5 As System.Windows.Forms.Panel
    Friend WithEvents lbl_R5 As System.Windows.Forms.Label
    Friend WithEvents Panel_R4 As System.Windows.Forms.Panel
    Friend WithEvents lbl_R4 As System.Windows.Forms.Label
    Friend WithEvents Panel_R3 As System.Windows.Forms.Panel
    Friend WithEvents lbl_R3 As System.Windows.Forms.Label
    Friend WithEvents Panel_R2 As System.Windows.Forms.Panel
    Friend WithEvents lbl_R2 As System.Windows.Forms.Label
    Friend WithEvents Panel_R1 As System.Windows.Forms.Panel
    Friend WithEvents lbl_R1 As System.Windows.Forms.Label
    Friend WithEvents Panel_L6 As System.Windows.Forms.Panel
    Friend WithEvents lbl_L6 As System.Windows.Forms.Label
    Friend WithEvents Panel_L5 As System.Windows.Forms.Panel
    Friend WithEvents lbl_L5 As System.Windows.Forms.Label
    Friend WithEvents Panel_L4 As System.Windows.Forms.Panel
    Friend WithEvents lbl_L4 As System.Windows.Forms.Label
    Friend WithEvents Panel_L3 As System.Windows.Forms.Panel
    Friend WithEvents lbl_L3 As System.Windows.Forms.Label
    Friend WithEvents Panel_L2 As System.Windows.Forms.Panel
    Friend WithEvents lbl_L2 As System.Windows.Forms.Label
    Friend WithEvents Panel_L1 As System.Windows.Forms.Panel
    Friend WithEvents lbl_L1 As System.Windows.Forms.Label
    Friend WithEvents Panel_DebitKredit As System.Windows.Forms.Panel
    Friend WithEvents Lbl_DebitKredit As System.Windows.Forms.Label
    Friend WithEvents Panel_vollbild As System.Windows.Forms.Panel
    Friend WithEvents lbl_vollbild As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents lbl_status As System.Windows.Forms.Label
    Friend WithEvents Panel_aktiv As System.Windows.Forms.Panel
    Friend WithEvents lbl_aktiv As System.Windows.Forms.Label
    Friend WithEvents lbl_Empfang As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Kellner As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_Tisch As System.Windows.Forms.ComboBox
    Friend WithEvents Label_Sendepuffer As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lbl_Comparameter As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lbl_entnommeneArtikel As System.Windows.Forms.Label
    Friend WithEvents CheckBox_Fehler As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_entnommeneArtikel1 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label_Sendepuffer1 As System.Windows.Forms.Label
    Friend WithEvents lbl_Version As System.Windows.Forms.Label

End Class
