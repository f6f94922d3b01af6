<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Tischuebersicht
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Tischuebersicht))
        Me.btn_plan4 = New System.Windows.Forms.Button()
        Me.btn_Stammgast = New System.Windows.Forms.Button()
        Me.btn_plan1 = New System.Windows.Forms.Button()
        Me.btn_Tischnamen = New System.Windows.Forms.Button()
        Me.btn_eigeneTische = New System.Windows.Forms.Button()
        Me.btn_plan3 = New System.Windows.Forms.Button()
        Me.btn_belegteTische = New System.Windows.Forms.Button()
        Me.btn_plan2 = New System.Windows.Forms.Button()
        Me.btn_oeffnen = New System.Windows.Forms.Button()
        Me.btn_Infobeleg = New System.Windows.Forms.Button()
        Me.lbl_Titel = New System.Windows.Forms.Label()
        Me.ListBox_Tische = New System.Windows.Forms.ListBox()
        Me.Panel_TischNummer = New System.Windows.Forms.Panel()
        Me.btn_focus = New System.Windows.Forms.Button()
        Me.txt_tischnummer = New System.Windows.Forms.TextBox()
        Me.btn_ok = New System.Windows.Forms.Button()
        Me.btn_DEL = New System.Windows.Forms.Button()
        Me.btn_Nr0 = New System.Windows.Forms.Button()
        Me.btn_Nr3 = New System.Windows.Forms.Button()
        Me.btn_Nr2 = New System.Windows.Forms.Button()
        Me.btn_Nr1 = New System.Windows.Forms.Button()
        Me.btn_Nr6 = New System.Windows.Forms.Button()
        Me.btn_Nr5 = New System.Windows.Forms.Button()
        Me.btn_Nr4 = New System.Windows.Forms.Button()
        Me.btn_Nr9 = New System.Windows.Forms.Button()
        Me.btn_Nr8 = New System.Windows.Forms.Button()
        Me.btn_Nr7 = New System.Windows.Forms.Button()
        Me.KeepAliveTimer = New System.Windows.Forms.Timer(Me.components)
        Me.btn_abmelden = New System.Windows.Forms.Button()
        Me.lbl_Demoversion = New System.Windows.Forms.Label()
        Me.btn_Tischnummern = New System.Windows.Forms.Button()
        Me.Panel_titel = New System.Windows.Forms.Panel()
        Me.Panel_sendenempfangen = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbl_timeout = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox_XX = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel_TischNummer.SuspendLayout()
        Me.Panel_titel.SuspendLayout()
        Me.Panel_sendenempfangen.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_XX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_plan4
        '
        Me.btn_plan4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_plan4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_plan4.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_plan4.Location = New System.Drawing.Point(0, 331)
        Me.btn_plan4.Name = "btn_plan4"
        Me.btn_plan4.Size = New System.Drawing.Size(300, 80)
        Me.btn_plan4.TabIndex = 7
        Me.btn_plan4.Tag = "4"
        Me.btn_plan4.Text = "Tischplan 4"
        Me.btn_plan4.UseVisualStyleBackColor = False
        '
        'btn_Stammgast
        '
        Me.btn_Stammgast.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btn_Stammgast.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Stammgast.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Stammgast.Location = New System.Drawing.Point(0, 489)
        Me.btn_Stammgast.Name = "btn_Stammgast"
        Me.btn_Stammgast.Size = New System.Drawing.Size(300, 80)
        Me.btn_Stammgast.TabIndex = 9
        Me.btn_Stammgast.Tag = ""
        Me.btn_Stammgast.Text = "Stammgäste"
        Me.btn_Stammgast.UseVisualStyleBackColor = False
        '
        'btn_plan1
        '
        Me.btn_plan1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_plan1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_plan1.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_plan1.Location = New System.Drawing.Point(0, 94)
        Me.btn_plan1.Name = "btn_plan1"
        Me.btn_plan1.Size = New System.Drawing.Size(300, 80)
        Me.btn_plan1.TabIndex = 4
        Me.btn_plan1.Tag = "1"
        Me.btn_plan1.Text = "Tischplan 1"
        Me.btn_plan1.UseVisualStyleBackColor = False
        '
        'btn_Tischnamen
        '
        Me.btn_Tischnamen.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btn_Tischnamen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Tischnamen.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Tischnamen.Location = New System.Drawing.Point(0, 410)
        Me.btn_Tischnamen.Name = "btn_Tischnamen"
        Me.btn_Tischnamen.Size = New System.Drawing.Size(300, 80)
        Me.btn_Tischnamen.TabIndex = 8
        Me.btn_Tischnamen.Tag = ""
        Me.btn_Tischnamen.Text = "Tischnamen"
        Me.btn_Tischnamen.UseVisualStyleBackColor = False
        '
        'btn_eigeneTische
        '
        Me.btn_eigeneTische.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btn_eigeneTische.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_eigeneTische.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_eigeneTische.Location = New System.Drawing.Point(0, 647)
        Me.btn_eigeneTische.Name = "btn_eigeneTische"
        Me.btn_eigeneTische.Size = New System.Drawing.Size(300, 80)
        Me.btn_eigeneTische.TabIndex = 11
        Me.btn_eigeneTische.Tag = ""
        Me.btn_eigeneTische.Text = "eigene Tische"
        Me.btn_eigeneTische.UseVisualStyleBackColor = False
        '
        'btn_plan3
        '
        Me.btn_plan3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_plan3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_plan3.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_plan3.Location = New System.Drawing.Point(0, 252)
        Me.btn_plan3.Name = "btn_plan3"
        Me.btn_plan3.Size = New System.Drawing.Size(300, 80)
        Me.btn_plan3.TabIndex = 6
        Me.btn_plan3.Tag = "3"
        Me.btn_plan3.Text = "Tischplan 3"
        Me.btn_plan3.UseVisualStyleBackColor = False
        '
        'btn_belegteTische
        '
        Me.btn_belegteTische.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn_belegteTische.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_belegteTische.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_belegteTische.Location = New System.Drawing.Point(0, 568)
        Me.btn_belegteTische.Name = "btn_belegteTische"
        Me.btn_belegteTische.Size = New System.Drawing.Size(300, 80)
        Me.btn_belegteTische.TabIndex = 10
        Me.btn_belegteTische.Tag = ""
        Me.btn_belegteTische.Text = "belegte Tische"
        Me.btn_belegteTische.UseVisualStyleBackColor = False
        '
        'btn_plan2
        '
        Me.btn_plan2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_plan2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_plan2.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_plan2.Location = New System.Drawing.Point(0, 173)
        Me.btn_plan2.Name = "btn_plan2"
        Me.btn_plan2.Size = New System.Drawing.Size(300, 80)
        Me.btn_plan2.TabIndex = 5
        Me.btn_plan2.Tag = "2"
        Me.btn_plan2.Text = "Tischplan 2"
        Me.btn_plan2.UseVisualStyleBackColor = False
        '
        'btn_oeffnen
        '
        Me.btn_oeffnen.BackColor = System.Drawing.Color.GreenYellow
        Me.btn_oeffnen.Enabled = False
        Me.btn_oeffnen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_oeffnen.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_oeffnen.Location = New System.Drawing.Point(0, 1000)
        Me.btn_oeffnen.Name = "btn_oeffnen"
        Me.btn_oeffnen.Size = New System.Drawing.Size(366, 280)
        Me.btn_oeffnen.TabIndex = 2
        Me.btn_oeffnen.Tag = ""
        Me.btn_oeffnen.Text = "öffnen"
        Me.btn_oeffnen.UseVisualStyleBackColor = False
        '
        'btn_Infobeleg
        '
        Me.btn_Infobeleg.BackColor = System.Drawing.Color.Yellow
        Me.btn_Infobeleg.Enabled = False
        Me.btn_Infobeleg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Infobeleg.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Infobeleg.Location = New System.Drawing.Point(365, 1000)
        Me.btn_Infobeleg.Name = "btn_Infobeleg"
        Me.btn_Infobeleg.Size = New System.Drawing.Size(355, 137)
        Me.btn_Infobeleg.TabIndex = 3
        Me.btn_Infobeleg.Tag = ""
        Me.btn_Infobeleg.Text = "Infobeleg"
        Me.btn_Infobeleg.UseVisualStyleBackColor = False
        '
        'lbl_Titel
        '
        Me.lbl_Titel.BackColor = System.Drawing.Color.Transparent
        Me.lbl_Titel.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Titel.Location = New System.Drawing.Point(331, 29)
        Me.lbl_Titel.Name = "lbl_Titel"
        Me.lbl_Titel.Size = New System.Drawing.Size(196, 46)
        Me.lbl_Titel.TabIndex = 121
        Me.lbl_Titel.Text = "Erika Beispiel" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "13.08.2014 08:56"
        '
        'ListBox_Tische
        '
        Me.ListBox_Tische.BackColor = System.Drawing.Color.White
        Me.ListBox_Tische.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListBox_Tische.Font = New System.Drawing.Font("Courier New", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox_Tische.ItemHeight = 36
        Me.ListBox_Tische.Location = New System.Drawing.Point(0, 811)
        Me.ListBox_Tische.Name = "ListBox_Tische"
        Me.ListBox_Tische.Size = New System.Drawing.Size(720, 182)
        Me.ListBox_Tische.TabIndex = 123
        '
        'Panel_TischNummer
        '
        Me.Panel_TischNummer.BackColor = System.Drawing.Color.White
        Me.Panel_TischNummer.Controls.Add(Me.btn_focus)
        Me.Panel_TischNummer.Controls.Add(Me.txt_tischnummer)
        Me.Panel_TischNummer.Controls.Add(Me.btn_ok)
        Me.Panel_TischNummer.Controls.Add(Me.btn_DEL)
        Me.Panel_TischNummer.Controls.Add(Me.btn_Nr0)
        Me.Panel_TischNummer.Controls.Add(Me.btn_Nr3)
        Me.Panel_TischNummer.Controls.Add(Me.btn_Nr2)
        Me.Panel_TischNummer.Controls.Add(Me.btn_Nr1)
        Me.Panel_TischNummer.Controls.Add(Me.btn_Nr6)
        Me.Panel_TischNummer.Controls.Add(Me.btn_Nr5)
        Me.Panel_TischNummer.Controls.Add(Me.btn_Nr4)
        Me.Panel_TischNummer.Controls.Add(Me.btn_Nr9)
        Me.Panel_TischNummer.Controls.Add(Me.btn_Nr8)
        Me.Panel_TischNummer.Controls.Add(Me.btn_Nr7)
        Me.Panel_TischNummer.Location = New System.Drawing.Point(301, 94)
        Me.Panel_TischNummer.Name = "Panel_TischNummer"
        Me.Panel_TischNummer.Size = New System.Drawing.Size(418, 714)
        Me.Panel_TischNummer.TabIndex = 126
        '
        'btn_focus
        '
        Me.btn_focus.Location = New System.Drawing.Point(422, 343)
        Me.btn_focus.Name = "btn_focus"
        Me.btn_focus.Size = New System.Drawing.Size(75, 23)
        Me.btn_focus.TabIndex = 184
        Me.btn_focus.Text = "Platzhalter für focus"
        Me.btn_focus.UseVisualStyleBackColor = True
        '
        'txt_tischnummer
        '
        Me.txt_tischnummer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_tischnummer.Enabled = False
        Me.txt_tischnummer.Font = New System.Drawing.Font("Microsoft Sans Serif", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_tischnummer.Location = New System.Drawing.Point(-1, 632)
        Me.txt_tischnummer.Name = "txt_tischnummer"
        Me.txt_tischnummer.Size = New System.Drawing.Size(280, 80)
        Me.txt_tischnummer.TabIndex = 24
        Me.txt_tischnummer.Text = "0000"
        Me.txt_tischnummer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btn_ok
        '
        Me.btn_ok.BackColor = System.Drawing.Color.GreenYellow
        Me.btn_ok.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_ok.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_ok.Location = New System.Drawing.Point(278, 474)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(140, 238)
        Me.btn_ok.TabIndex = 23
        Me.btn_ok.Tag = ""
        Me.btn_ok.Text = "OK"
        Me.btn_ok.UseVisualStyleBackColor = False
        '
        'btn_DEL
        '
        Me.btn_DEL.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn_DEL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_DEL.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_DEL.Location = New System.Drawing.Point(138, 474)
        Me.btn_DEL.Name = "btn_DEL"
        Me.btn_DEL.Size = New System.Drawing.Size(141, 158)
        Me.btn_DEL.TabIndex = 22
        Me.btn_DEL.Tag = ""
        Me.btn_DEL.Text = "Eingabe löschen"
        Me.btn_DEL.UseVisualStyleBackColor = False
        '
        'btn_Nr0
        '
        Me.btn_Nr0.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_Nr0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Nr0.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Nr0.Location = New System.Drawing.Point(-1, 474)
        Me.btn_Nr0.Name = "btn_Nr0"
        Me.btn_Nr0.Size = New System.Drawing.Size(141, 158)
        Me.btn_Nr0.TabIndex = 12
        Me.btn_Nr0.Tag = ""
        Me.btn_Nr0.Text = "0"
        Me.btn_Nr0.UseVisualStyleBackColor = False
        '
        'btn_Nr3
        '
        Me.btn_Nr3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_Nr3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Nr3.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Nr3.Location = New System.Drawing.Point(278, 316)
        Me.btn_Nr3.Name = "btn_Nr3"
        Me.btn_Nr3.Size = New System.Drawing.Size(140, 159)
        Me.btn_Nr3.TabIndex = 15
        Me.btn_Nr3.Tag = ""
        Me.btn_Nr3.Text = "3"
        Me.btn_Nr3.UseVisualStyleBackColor = False
        '
        'btn_Nr2
        '
        Me.btn_Nr2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_Nr2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Nr2.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Nr2.Location = New System.Drawing.Point(138, 316)
        Me.btn_Nr2.Name = "btn_Nr2"
        Me.btn_Nr2.Size = New System.Drawing.Size(141, 159)
        Me.btn_Nr2.TabIndex = 14
        Me.btn_Nr2.Tag = ""
        Me.btn_Nr2.Text = "2"
        Me.btn_Nr2.UseVisualStyleBackColor = False
        '
        'btn_Nr1
        '
        Me.btn_Nr1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_Nr1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Nr1.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Nr1.Location = New System.Drawing.Point(-2, 316)
        Me.btn_Nr1.Name = "btn_Nr1"
        Me.btn_Nr1.Size = New System.Drawing.Size(141, 159)
        Me.btn_Nr1.TabIndex = 13
        Me.btn_Nr1.Tag = ""
        Me.btn_Nr1.Text = "1"
        Me.btn_Nr1.UseVisualStyleBackColor = False
        '
        'btn_Nr6
        '
        Me.btn_Nr6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_Nr6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Nr6.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Nr6.Location = New System.Drawing.Point(278, 158)
        Me.btn_Nr6.Name = "btn_Nr6"
        Me.btn_Nr6.Size = New System.Drawing.Size(140, 159)
        Me.btn_Nr6.TabIndex = 18
        Me.btn_Nr6.Tag = ""
        Me.btn_Nr6.Text = "6"
        Me.btn_Nr6.UseVisualStyleBackColor = False
        '
        'btn_Nr5
        '
        Me.btn_Nr5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_Nr5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Nr5.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Nr5.Location = New System.Drawing.Point(138, 158)
        Me.btn_Nr5.Name = "btn_Nr5"
        Me.btn_Nr5.Size = New System.Drawing.Size(141, 159)
        Me.btn_Nr5.TabIndex = 17
        Me.btn_Nr5.Tag = ""
        Me.btn_Nr5.Text = "5"
        Me.btn_Nr5.UseVisualStyleBackColor = False
        '
        'btn_Nr4
        '
        Me.btn_Nr4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_Nr4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Nr4.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Nr4.Location = New System.Drawing.Point(-2, 158)
        Me.btn_Nr4.Name = "btn_Nr4"
        Me.btn_Nr4.Size = New System.Drawing.Size(141, 159)
        Me.btn_Nr4.TabIndex = 16
        Me.btn_Nr4.Tag = ""
        Me.btn_Nr4.Text = "4"
        Me.btn_Nr4.UseVisualStyleBackColor = False
        '
        'btn_Nr9
        '
        Me.btn_Nr9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_Nr9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Nr9.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Nr9.Location = New System.Drawing.Point(278, -1)
        Me.btn_Nr9.Name = "btn_Nr9"
        Me.btn_Nr9.Size = New System.Drawing.Size(140, 160)
        Me.btn_Nr9.TabIndex = 21
        Me.btn_Nr9.Tag = ""
        Me.btn_Nr9.Text = "9"
        Me.btn_Nr9.UseVisualStyleBackColor = False
        '
        'btn_Nr8
        '
        Me.btn_Nr8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_Nr8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Nr8.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Nr8.Location = New System.Drawing.Point(138, -1)
        Me.btn_Nr8.Name = "btn_Nr8"
        Me.btn_Nr8.Size = New System.Drawing.Size(141, 160)
        Me.btn_Nr8.TabIndex = 20
        Me.btn_Nr8.Tag = ""
        Me.btn_Nr8.Text = "8"
        Me.btn_Nr8.UseVisualStyleBackColor = False
        '
        'btn_Nr7
        '
        Me.btn_Nr7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_Nr7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Nr7.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Nr7.Location = New System.Drawing.Point(-2, -1)
        Me.btn_Nr7.Name = "btn_Nr7"
        Me.btn_Nr7.Size = New System.Drawing.Size(141, 160)
        Me.btn_Nr7.TabIndex = 19
        Me.btn_Nr7.Tag = ""
        Me.btn_Nr7.Text = "7"
        Me.btn_Nr7.UseVisualStyleBackColor = False
        '
        'KeepAliveTimer
        '
        '
        'btn_abmelden
        '
        Me.btn_abmelden.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btn_abmelden.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_abmelden.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_abmelden.ForeColor = System.Drawing.Color.Black
        Me.btn_abmelden.Location = New System.Drawing.Point(365, 1136)
        Me.btn_abmelden.Name = "btn_abmelden"
        Me.btn_abmelden.Size = New System.Drawing.Size(355, 144)
        Me.btn_abmelden.TabIndex = 1
        Me.btn_abmelden.Text = "abmelden"
        Me.btn_abmelden.UseVisualStyleBackColor = False
        '
        'lbl_Demoversion
        '
        Me.lbl_Demoversion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Demoversion.ForeColor = System.Drawing.Color.Red
        Me.lbl_Demoversion.Location = New System.Drawing.Point(127, 883)
        Me.lbl_Demoversion.Name = "lbl_Demoversion"
        Me.lbl_Demoversion.Size = New System.Drawing.Size(453, 45)
        Me.lbl_Demoversion.TabIndex = 128
        Me.lbl_Demoversion.Text = "Sie benötigen eine XPLORE III Lizenz und XPLORE III Hardware! DEMOVERSION"
        Me.lbl_Demoversion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn_Tischnummern
        '
        Me.btn_Tischnummern.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_Tischnummern.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Tischnummern.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Tischnummern.Location = New System.Drawing.Point(0, 726)
        Me.btn_Tischnummern.Name = "btn_Tischnummern"
        Me.btn_Tischnummern.Size = New System.Drawing.Size(300, 80)
        Me.btn_Tischnummern.TabIndex = 129
        Me.btn_Tischnummern.Tag = ""
        Me.btn_Tischnummern.Text = "Tischnummern"
        Me.btn_Tischnummern.UseVisualStyleBackColor = False
        '
        'Panel_titel
        '
        Me.Panel_titel.BackColor = System.Drawing.Color.White
        Me.Panel_titel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_titel.Controls.Add(Me.Panel_sendenempfangen)
        Me.Panel_titel.Controls.Add(Me.PictureBox_XX)
        Me.Panel_titel.Controls.Add(Me.lbl_Titel)
        Me.Panel_titel.Location = New System.Drawing.Point(-1, -1)
        Me.Panel_titel.Name = "Panel_titel"
        Me.Panel_titel.Size = New System.Drawing.Size(797, 96)
        Me.Panel_titel.TabIndex = 130
        '
        'Panel_sendenempfangen
        '
        Me.Panel_sendenempfangen.BackColor = System.Drawing.Color.White
        Me.Panel_sendenempfangen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_sendenempfangen.Controls.Add(Me.Label2)
        Me.Panel_sendenempfangen.Controls.Add(Me.lbl_timeout)
        Me.Panel_sendenempfangen.Controls.Add(Me.Label1)
        Me.Panel_sendenempfangen.Controls.Add(Me.PictureBox2)
        Me.Panel_sendenempfangen.ForeColor = System.Drawing.Color.ForestGreen
        Me.Panel_sendenempfangen.Location = New System.Drawing.Point(522, 12)
        Me.Panel_sendenempfangen.Name = "Panel_sendenempfangen"
        Me.Panel_sendenempfangen.Size = New System.Drawing.Size(175, 73)
        Me.Panel_sendenempfangen.TabIndex = 115
        Me.Panel_sendenempfangen.Visible = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.ForestGreen
        Me.Label2.Location = New System.Drawing.Point(92, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 18)
        Me.Label2.TabIndex = 115
        Me.Label2.Text = "Timeout"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.ForestGreen
        Me.Label1.Location = New System.Drawing.Point(7, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(163, 18)
        Me.Label1.TabIndex = 113
        Me.Label1.Text = "TCP Kommunikation"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.White
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(36, 28)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(50, 35)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 82
        Me.PictureBox2.TabStop = False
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
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Yellow
        Me.PictureBox1.Location = New System.Drawing.Point(312, 94)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(420, 712)
        Me.PictureBox1.TabIndex = 124
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'frm_Tischuebersicht
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(720, 1280)
        Me.Controls.Add(Me.btn_plan3)
        Me.Controls.Add(Me.btn_plan2)
        Me.Controls.Add(Me.lbl_Demoversion)
        Me.Controls.Add(Me.Panel_titel)
        Me.Controls.Add(Me.btn_Tischnummern)
        Me.Controls.Add(Me.btn_abmelden)
        Me.Controls.Add(Me.btn_Infobeleg)
        Me.Controls.Add(Me.btn_oeffnen)
        Me.Controls.Add(Me.btn_eigeneTische)
        Me.Controls.Add(Me.btn_Stammgast)
        Me.Controls.Add(Me.btn_belegteTische)
        Me.Controls.Add(Me.btn_plan4)
        Me.Controls.Add(Me.btn_Tischnamen)
        Me.Controls.Add(Me.Panel_TischNummer)
        Me.Controls.Add(Me.btn_plan1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ListBox_Tische)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_Tischuebersicht"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TorleVia FlexX Tablet Tischübersicht"
        Me.Panel_TischNummer.ResumeLayout(False)
        Me.Panel_TischNummer.PerformLayout()
        Me.Panel_titel.ResumeLayout(False)
        Me.Panel_titel.PerformLayout()
        Me.Panel_sendenempfangen.ResumeLayout(False)
        Me.Panel_sendenempfangen.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_XX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btn_plan4 As System.Windows.Forms.Button
    Friend WithEvents btn_Stammgast As System.Windows.Forms.Button
    Friend WithEvents btn_plan1 As System.Windows.Forms.Button
    Friend WithEvents btn_Tischnamen As System.Windows.Forms.Button
    Friend WithEvents btn_eigeneTische As System.Windows.Forms.Button
    Friend WithEvents btn_plan3 As System.Windows.Forms.Button
    Friend WithEvents btn_belegteTische As System.Windows.Forms.Button
    Friend WithEvents btn_plan2 As System.Windows.Forms.Button
    Friend WithEvents btn_oeffnen As System.Windows.Forms.Button
    Friend WithEvents btn_Infobeleg As System.Windows.Forms.Button
    Friend WithEvents lbl_Titel As System.Windows.Forms.Label
    Friend WithEvents ListBox_Tische As System.Windows.Forms.ListBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel_TischNummer As System.Windows.Forms.Panel
    Friend WithEvents btn_ok As System.Windows.Forms.Button
    Friend WithEvents btn_DEL As System.Windows.Forms.Button
    Friend WithEvents btn_Nr0 As System.Windows.Forms.Button
    Friend WithEvents btn_Nr3 As System.Windows.Forms.Button
    Friend WithEvents btn_Nr2 As System.Windows.Forms.Button
    Friend WithEvents btn_Nr1 As System.Windows.Forms.Button
    Friend WithEvents btn_Nr6 As System.Windows.Forms.Button
    Friend WithEvents btn_Nr5 As System.Windows.Forms.Button
    Friend WithEvents btn_Nr4 As System.Windows.Forms.Button
    Friend WithEvents btn_Nr9 As System.Windows.Forms.Button
    Friend WithEvents btn_Nr8 As System.Windows.Forms.Button
    Friend WithEvents btn_Nr7 As System.Windows.Forms.Button
    Friend WithEvents KeepAliveTimer As System.Windows.Forms.Timer
    Friend WithEvents btn_abmelden As System.Windows.Forms.Button
    Friend WithEvents lbl_Demoversion As System.Windows.Forms.Label
    Friend WithEvents btn_Tischnummern As System.Windows.Forms.Button
    Friend WithEvents Panel_titel As System.Windows.Forms.Panel
    Friend WithEvents Panel_sendenempfangen As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lbl_timeout As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox_XX As System.Windows.Forms.PictureBox
    Friend WithEvents txt_tischnummer As System.Windows.Forms.TextBox
    Friend WithEvents btn_focus As System.Windows.Forms.Button
End Class
