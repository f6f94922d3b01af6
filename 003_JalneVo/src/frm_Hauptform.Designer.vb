<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Hauptform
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Hauptform))
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.btn_Manager = New System.Windows.Forms.Button()
        Me.btn_Tischuebersicht = New System.Windows.Forms.Button()
        Me.lbl_Fehlermeldung = New System.Windows.Forms.Label()
        Me.btn_anmelden = New System.Windows.Forms.Button()
        Me.lbl_Benutzerkennungeingeben = New System.Windows.Forms.Label()
        Me.TextBox_Benutzerkennung = New System.Windows.Forms.TextBox()
        Me.btn_setup = New System.Windows.Forms.Button()
        Me.lbl_GeraeteID = New System.Windows.Forms.Label()
        Me.btn_beenden = New System.Windows.Forms.Button()
        Me.PictureBox_XX = New System.Windows.Forms.PictureBox()
        Me.Button_9 = New System.Windows.Forms.Button()
        Me.Button_8 = New System.Windows.Forms.Button()
        Me.Button_4 = New System.Windows.Forms.Button()
        Me.Button_5 = New System.Windows.Forms.Button()
        Me.Button_7 = New System.Windows.Forms.Button()
        Me.Button_6 = New System.Windows.Forms.Button()
        Me.Button_1 = New System.Windows.Forms.Button()
        Me.Button_2 = New System.Windows.Forms.Button()
        Me.Button_3 = New System.Windows.Forms.Button()
        Me.Button_0 = New System.Windows.Forms.Button()
        Me.Button_del = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel_sendenempfangen = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbl_timeout = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lbl_Version = New System.Windows.Forms.Label()
        Me.btn_focus = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        CType(Me.PictureBox_XX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel_sendenempfangen.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(-1, 958)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(721, 20)
        Me.ProgressBar1.TabIndex = 69
        Me.ProgressBar1.Visible = False
        '
        'btn_Manager
        '
        Me.btn_Manager.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_Manager.Enabled = False
        Me.btn_Manager.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Manager.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Manager.Location = New System.Drawing.Point(0, 1130)
        Me.btn_Manager.Name = "btn_Manager"
        Me.btn_Manager.Size = New System.Drawing.Size(360, 150)
        Me.btn_Manager.TabIndex = 75
        Me.btn_Manager.Text = "Manager"
        Me.btn_Manager.UseVisualStyleBackColor = False
        '
        'btn_Tischuebersicht
        '
        Me.btn_Tischuebersicht.BackColor = System.Drawing.Color.GreenYellow
        Me.btn_Tischuebersicht.Enabled = False
        Me.btn_Tischuebersicht.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Tischuebersicht.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Tischuebersicht.Location = New System.Drawing.Point(359, 981)
        Me.btn_Tischuebersicht.Name = "btn_Tischuebersicht"
        Me.btn_Tischuebersicht.Size = New System.Drawing.Size(361, 150)
        Me.btn_Tischuebersicht.TabIndex = 74
        Me.btn_Tischuebersicht.Text = "Start"
        Me.btn_Tischuebersicht.UseVisualStyleBackColor = False
        '
        'lbl_Fehlermeldung
        '
        Me.lbl_Fehlermeldung.BackColor = System.Drawing.Color.Red
        Me.lbl_Fehlermeldung.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Fehlermeldung.ForeColor = System.Drawing.Color.Yellow
        Me.lbl_Fehlermeldung.Location = New System.Drawing.Point(-1, 733)
        Me.lbl_Fehlermeldung.Name = "lbl_Fehlermeldung"
        Me.lbl_Fehlermeldung.Size = New System.Drawing.Size(721, 40)
        Me.lbl_Fehlermeldung.TabIndex = 76
        Me.lbl_Fehlermeldung.Text = "Fehlermeldungen hier"
        Me.lbl_Fehlermeldung.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbl_Fehlermeldung.Visible = False
        '
        'btn_anmelden
        '
        Me.btn_anmelden.BackColor = System.Drawing.Color.GreenYellow
        Me.btn_anmelden.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_anmelden.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_anmelden.Location = New System.Drawing.Point(480, 580)
        Me.btn_anmelden.Name = "btn_anmelden"
        Me.btn_anmelden.Size = New System.Drawing.Size(240, 150)
        Me.btn_anmelden.TabIndex = 73
        Me.btn_anmelden.Text = "anmelden"
        Me.btn_anmelden.UseVisualStyleBackColor = False
        '
        'lbl_Benutzerkennungeingeben
        '
        Me.lbl_Benutzerkennungeingeben.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Benutzerkennungeingeben.ForeColor = System.Drawing.Color.Black
        Me.lbl_Benutzerkennungeingeben.Location = New System.Drawing.Point(-1, 98)
        Me.lbl_Benutzerkennungeingeben.Name = "lbl_Benutzerkennungeingeben"
        Me.lbl_Benutzerkennungeingeben.Size = New System.Drawing.Size(422, 42)
        Me.lbl_Benutzerkennungeingeben.TabIndex = 78
        Me.lbl_Benutzerkennungeingeben.Text = "Bitte Benutzerkennung eingeben:"
        '
        'TextBox_Benutzerkennung
        '
        Me.TextBox_Benutzerkennung.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox_Benutzerkennung.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox_Benutzerkennung.Location = New System.Drawing.Point(480, 94)
        Me.TextBox_Benutzerkennung.Name = "TextBox_Benutzerkennung"
        Me.TextBox_Benutzerkennung.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBox_Benutzerkennung.Size = New System.Drawing.Size(240, 40)
        Me.TextBox_Benutzerkennung.TabIndex = 72
        Me.TextBox_Benutzerkennung.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btn_setup
        '
        Me.btn_setup.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btn_setup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_setup.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_setup.Location = New System.Drawing.Point(0, 981)
        Me.btn_setup.Name = "btn_setup"
        Me.btn_setup.Size = New System.Drawing.Size(360, 150)
        Me.btn_setup.TabIndex = 70
        Me.btn_setup.Text = "Setup"
        Me.btn_setup.UseVisualStyleBackColor = False
        '
        'lbl_GeraeteID
        '
        Me.lbl_GeraeteID.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_GeraeteID.ForeColor = System.Drawing.Color.Black
        Me.lbl_GeraeteID.Location = New System.Drawing.Point(5, 783)
        Me.lbl_GeraeteID.Name = "lbl_GeraeteID"
        Me.lbl_GeraeteID.Size = New System.Drawing.Size(703, 199)
        Me.lbl_GeraeteID.TabIndex = 79
        Me.lbl_GeraeteID.Text = "GeräteID: #12B8198AF" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Host-Adresse: bonitserver" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "H" &
    "ost Port: 5555"
        Me.lbl_GeraeteID.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btn_beenden
        '
        Me.btn_beenden.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btn_beenden.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_beenden.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_beenden.ForeColor = System.Drawing.Color.Black
        Me.btn_beenden.Location = New System.Drawing.Point(359, 1130)
        Me.btn_beenden.Name = "btn_beenden"
        Me.btn_beenden.Size = New System.Drawing.Size(361, 150)
        Me.btn_beenden.TabIndex = 71
        Me.btn_beenden.Text = "Beenden"
        Me.btn_beenden.UseVisualStyleBackColor = False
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
        'Button_9
        '
        Me.Button_9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button_9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_9.Font = New System.Drawing.Font("Microsoft Sans Serif", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_9.Location = New System.Drawing.Point(480, 133)
        Me.Button_9.Name = "Button_9"
        Me.Button_9.Size = New System.Drawing.Size(240, 150)
        Me.Button_9.TabIndex = 84
        Me.Button_9.Text = "9"
        Me.Button_9.UseVisualStyleBackColor = False
        '
        'Button_8
        '
        Me.Button_8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button_8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_8.Font = New System.Drawing.Font("Microsoft Sans Serif", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_8.Location = New System.Drawing.Point(239, 133)
        Me.Button_8.Name = "Button_8"
        Me.Button_8.Size = New System.Drawing.Size(242, 150)
        Me.Button_8.TabIndex = 85
        Me.Button_8.Text = "8"
        Me.Button_8.UseVisualStyleBackColor = False
        '
        'Button_4
        '
        Me.Button_4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button_4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_4.Location = New System.Drawing.Point(0, 282)
        Me.Button_4.Name = "Button_4"
        Me.Button_4.Size = New System.Drawing.Size(240, 150)
        Me.Button_4.TabIndex = 86
        Me.Button_4.Text = "4"
        Me.Button_4.UseVisualStyleBackColor = False
        '
        'Button_5
        '
        Me.Button_5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button_5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_5.Location = New System.Drawing.Point(239, 282)
        Me.Button_5.Name = "Button_5"
        Me.Button_5.Size = New System.Drawing.Size(242, 150)
        Me.Button_5.TabIndex = 87
        Me.Button_5.Text = "5"
        Me.Button_5.UseVisualStyleBackColor = False
        '
        'Button_7
        '
        Me.Button_7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button_7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_7.Location = New System.Drawing.Point(0, 133)
        Me.Button_7.Name = "Button_7"
        Me.Button_7.Size = New System.Drawing.Size(240, 150)
        Me.Button_7.TabIndex = 88
        Me.Button_7.Text = "7"
        Me.Button_7.UseVisualStyleBackColor = False
        '
        'Button_6
        '
        Me.Button_6.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button_6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_6.Location = New System.Drawing.Point(480, 282)
        Me.Button_6.Name = "Button_6"
        Me.Button_6.Size = New System.Drawing.Size(240, 150)
        Me.Button_6.TabIndex = 89
        Me.Button_6.Text = "6"
        Me.Button_6.UseVisualStyleBackColor = False
        '
        'Button_1
        '
        Me.Button_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_1.Location = New System.Drawing.Point(0, 431)
        Me.Button_1.Name = "Button_1"
        Me.Button_1.Size = New System.Drawing.Size(240, 150)
        Me.Button_1.TabIndex = 90
        Me.Button_1.Text = "1"
        Me.Button_1.UseVisualStyleBackColor = False
        '
        'Button_2
        '
        Me.Button_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_2.Location = New System.Drawing.Point(239, 431)
        Me.Button_2.Name = "Button_2"
        Me.Button_2.Size = New System.Drawing.Size(242, 150)
        Me.Button_2.TabIndex = 91
        Me.Button_2.Text = "2"
        Me.Button_2.UseVisualStyleBackColor = False
        '
        'Button_3
        '
        Me.Button_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_3.Location = New System.Drawing.Point(480, 431)
        Me.Button_3.Name = "Button_3"
        Me.Button_3.Size = New System.Drawing.Size(240, 150)
        Me.Button_3.TabIndex = 92
        Me.Button_3.Text = "3"
        Me.Button_3.UseVisualStyleBackColor = False
        '
        'Button_0
        '
        Me.Button_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button_0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_0.Location = New System.Drawing.Point(0, 580)
        Me.Button_0.Name = "Button_0"
        Me.Button_0.Size = New System.Drawing.Size(240, 150)
        Me.Button_0.TabIndex = 93
        Me.Button_0.Text = "0"
        Me.Button_0.UseVisualStyleBackColor = False
        '
        'Button_del
        '
        Me.Button_del.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button_del.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_del.Font = New System.Drawing.Font("Microsoft Sans Serif", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_del.Location = New System.Drawing.Point(239, 580)
        Me.Button_del.Name = "Button_del"
        Me.Button_del.Size = New System.Drawing.Size(242, 150)
        Me.Button_del.TabIndex = 94
        Me.Button_del.Text = "Eingabe löschen"
        Me.Button_del.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Panel_sendenempfangen)
        Me.Panel1.Controls.Add(Me.PictureBox_XX)
        Me.Panel1.Controls.Add(Me.lbl_Version)
        Me.Panel1.Location = New System.Drawing.Point(-1, -1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(797, 96)
        Me.Panel1.TabIndex = 95
        '
        'Panel_sendenempfangen
        '
        Me.Panel_sendenempfangen.BackColor = System.Drawing.Color.White
        Me.Panel_sendenempfangen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_sendenempfangen.Controls.Add(Me.Label2)
        Me.Panel_sendenempfangen.Controls.Add(Me.lbl_timeout)
        Me.Panel_sendenempfangen.Controls.Add(Me.Label1)
        Me.Panel_sendenempfangen.Controls.Add(Me.PictureBox1)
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
        'lbl_Version
        '
        Me.lbl_Version.Location = New System.Drawing.Point(336, 39)
        Me.lbl_Version.Name = "lbl_Version"
        Me.lbl_Version.Size = New System.Drawing.Size(180, 20)
        Me.lbl_Version.TabIndex = 77
        Me.lbl_Version.Text = "Versionsnummer: 1.0.0.0."
        '
        'btn_focus
        '
        Me.btn_focus.Location = New System.Drawing.Point(725, 551)
        Me.btn_focus.Name = "btn_focus"
        Me.btn_focus.Size = New System.Drawing.Size(75, 23)
        Me.btn_focus.TabIndex = 184
        Me.btn_focus.Text = "Platzhalter für focus"
        Me.btn_focus.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(618, 783)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(90, 36)
        Me.Button1.TabIndex = 185
        Me.Button1.Text = "aktualisieren"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'frm_Hauptform
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(720, 1280)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btn_focus)
        Me.Controls.Add(Me.Button_del)
        Me.Controls.Add(Me.Button_0)
        Me.Controls.Add(Me.Button_3)
        Me.Controls.Add(Me.Button_2)
        Me.Controls.Add(Me.Button_1)
        Me.Controls.Add(Me.Button_6)
        Me.Controls.Add(Me.Button_7)
        Me.Controls.Add(Me.Button_5)
        Me.Controls.Add(Me.Button_4)
        Me.Controls.Add(Me.Button_8)
        Me.Controls.Add(Me.Button_9)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.btn_Manager)
        Me.Controls.Add(Me.btn_Tischuebersicht)
        Me.Controls.Add(Me.lbl_Fehlermeldung)
        Me.Controls.Add(Me.btn_anmelden)
        Me.Controls.Add(Me.TextBox_Benutzerkennung)
        Me.Controls.Add(Me.btn_setup)
        Me.Controls.Add(Me.lbl_GeraeteID)
        Me.Controls.Add(Me.btn_beenden)
        Me.Controls.Add(Me.lbl_Benutzerkennungeingeben)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frm_Hauptform"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TorleVia FlexX Tablet "
        CType(Me.PictureBox_XX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel_sendenempfangen.ResumeLayout(False)
        Me.Panel_sendenempfangen.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents btn_Manager As System.Windows.Forms.Button
    Friend WithEvents btn_Tischuebersicht As System.Windows.Forms.Button
    Friend WithEvents lbl_Fehlermeldung As System.Windows.Forms.Label
    Friend WithEvents btn_anmelden As System.Windows.Forms.Button
    Friend WithEvents lbl_Benutzerkennungeingeben As System.Windows.Forms.Label
    Friend WithEvents TextBox_Benutzerkennung As System.Windows.Forms.TextBox
    Friend WithEvents btn_setup As System.Windows.Forms.Button
    Friend WithEvents lbl_GeraeteID As System.Windows.Forms.Label
    Friend WithEvents btn_beenden As System.Windows.Forms.Button
    Friend WithEvents PictureBox_XX As System.Windows.Forms.PictureBox
    Friend WithEvents Button_9 As System.Windows.Forms.Button
    Friend WithEvents Button_8 As System.Windows.Forms.Button
    Friend WithEvents Button_4 As System.Windows.Forms.Button
    Friend WithEvents Button_5 As System.Windows.Forms.Button
    Friend WithEvents Button_7 As System.Windows.Forms.Button
    Friend WithEvents Button_6 As System.Windows.Forms.Button
    Friend WithEvents Button_1 As System.Windows.Forms.Button
    Friend WithEvents Button_2 As System.Windows.Forms.Button
    Friend WithEvents Button_3 As System.Windows.Forms.Button
    Friend WithEvents Button_0 As System.Windows.Forms.Button
    Friend WithEvents Button_del As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel_sendenempfangen As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lbl_timeout As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_Version As System.Windows.Forms.Label
    Friend WithEvents btn_focus As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
