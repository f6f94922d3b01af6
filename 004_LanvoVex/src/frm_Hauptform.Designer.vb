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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel_sendenempfangen = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lbl_timeout = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureBox_XX = New System.Windows.Forms.PictureBox()
        Me.lbl_Version = New System.Windows.Forms.Label()
        Me.lbl_Benutzerkennungeingeben = New System.Windows.Forms.Label()
        Me.TextBox_Benutzerkennung = New System.Windows.Forms.TextBox()
        Me.Button_7 = New System.Windows.Forms.Button()
        Me.Button_8 = New System.Windows.Forms.Button()
        Me.Button_9 = New System.Windows.Forms.Button()
        Me.Button_4 = New System.Windows.Forms.Button()
        Me.Button_5 = New System.Windows.Forms.Button()
        Me.Button_6 = New System.Windows.Forms.Button()
        Me.Button_1 = New System.Windows.Forms.Button()
        Me.Button_2 = New System.Windows.Forms.Button()
        Me.Button_3 = New System.Windows.Forms.Button()
        Me.Button_del = New System.Windows.Forms.Button()
        Me.Button_0 = New System.Windows.Forms.Button()
        Me.btn_anmelden = New System.Windows.Forms.Button()
        Me.lbl_GeraeteID = New System.Windows.Forms.Label()
        Me.btn_Tischuebersicht = New System.Windows.Forms.Button()
        Me.btn_Manager = New System.Windows.Forms.Button()
        Me.btn_setup = New System.Windows.Forms.Button()
        Me.lbl_Fehlermeldung = New System.Windows.Forms.Label()
        Me.btn_beenden = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.Panel_sendenempfangen.SuspendLayout()
        CType(Me.PictureBox_XX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Panel_sendenempfangen)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.PictureBox_XX)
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
        Me.lbl_timeout.Text = "10000 ms"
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
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(1044, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(206, 36)
        Me.Label3.TabIndex = 111
        Me.Label3.Text = "Anmeldung"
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
        'lbl_Version
        '
        Me.lbl_Version.Location = New System.Drawing.Point(357, 71)
        Me.lbl_Version.Name = "lbl_Version"
        Me.lbl_Version.Size = New System.Drawing.Size(300, 20)
        Me.lbl_Version.TabIndex = 77
        Me.lbl_Version.Text = "Versionsnummer: 1.0.0.0."
        '
        'lbl_Benutzerkennungeingeben
        '
        Me.lbl_Benutzerkennungeingeben.Location = New System.Drawing.Point(51, 150)
        Me.lbl_Benutzerkennungeingeben.Name = "lbl_Benutzerkennungeingeben"
        Me.lbl_Benutzerkennungeingeben.Size = New System.Drawing.Size(500, 40)
        Me.lbl_Benutzerkennungeingeben.TabIndex = 101
        Me.lbl_Benutzerkennungeingeben.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Benutzerkennungeingeben.Text = "Bitte Benutzerkennung eingeben:"
        '
        'TextBox_Benutzerkennung
        '
        Me.TextBox_Benutzerkennung.Location = New System.Drawing.Point(51, 200)
        Me.TextBox_Benutzerkennung.Name = "TextBox_Benutzerkennung"
        Me.TextBox_Benutzerkennung.Size = New System.Drawing.Size(500, 38)
        Me.TextBox_Benutzerkennung.TabIndex = 102
        Me.TextBox_Benutzerkennung.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'Button_7
        '
        Me.Button_7.BackColor = System.Drawing.Color.Gainsboro
        Me.Button_7.Location = New System.Drawing.Point(51, 260)
        Me.Button_7.Name = "Button_7"
        Me.Button_7.Size = New System.Drawing.Size(160, 100)
        Me.Button_7.TabIndex = 103
        Me.Button_7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_7.Text = "7"
        Me.Button_7.UseVisualStyleBackColor = False
        '
        'Button_8
        '
        Me.Button_8.BackColor = System.Drawing.Color.Gainsboro
        Me.Button_8.Location = New System.Drawing.Point(221, 260)
        Me.Button_8.Name = "Button_8"
        Me.Button_8.Size = New System.Drawing.Size(160, 100)
        Me.Button_8.TabIndex = 104
        Me.Button_8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_8.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_8.Text = "8"
        Me.Button_8.UseVisualStyleBackColor = False
        '
        'Button_9
        '
        Me.Button_9.BackColor = System.Drawing.Color.Gainsboro
        Me.Button_9.Location = New System.Drawing.Point(391, 260)
        Me.Button_9.Name = "Button_9"
        Me.Button_9.Size = New System.Drawing.Size(160, 100)
        Me.Button_9.TabIndex = 105
        Me.Button_9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_9.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_9.Text = "9"
        Me.Button_9.UseVisualStyleBackColor = False
        '
        'Button_4
        '
        Me.Button_4.BackColor = System.Drawing.Color.Gainsboro
        Me.Button_4.Location = New System.Drawing.Point(51, 370)
        Me.Button_4.Name = "Button_4"
        Me.Button_4.Size = New System.Drawing.Size(160, 100)
        Me.Button_4.TabIndex = 106
        Me.Button_4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_4.Text = "4"
        Me.Button_4.UseVisualStyleBackColor = False
        '
        'Button_5
        '
        Me.Button_5.BackColor = System.Drawing.Color.Gainsboro
        Me.Button_5.Location = New System.Drawing.Point(221, 370)
        Me.Button_5.Name = "Button_5"
        Me.Button_5.Size = New System.Drawing.Size(160, 100)
        Me.Button_5.TabIndex = 107
        Me.Button_5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_5.Text = "5"
        Me.Button_5.UseVisualStyleBackColor = False
        '
        'Button_6
        '
        Me.Button_6.BackColor = System.Drawing.Color.Gainsboro
        Me.Button_6.Location = New System.Drawing.Point(391, 370)
        Me.Button_6.Name = "Button_6"
        Me.Button_6.Size = New System.Drawing.Size(160, 100)
        Me.Button_6.TabIndex = 108
        Me.Button_6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_6.Text = "6"
        Me.Button_6.UseVisualStyleBackColor = False
        '
        'Button_1
        '
        Me.Button_1.BackColor = System.Drawing.Color.Gainsboro
        Me.Button_1.Location = New System.Drawing.Point(51, 480)
        Me.Button_1.Name = "Button_1"
        Me.Button_1.Size = New System.Drawing.Size(160, 100)
        Me.Button_1.TabIndex = 109
        Me.Button_1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_1.Text = "1"
        Me.Button_1.UseVisualStyleBackColor = False
        '
        'Button_2
        '
        Me.Button_2.BackColor = System.Drawing.Color.Gainsboro
        Me.Button_2.Location = New System.Drawing.Point(221, 480)
        Me.Button_2.Name = "Button_2"
        Me.Button_2.Size = New System.Drawing.Size(160, 100)
        Me.Button_2.TabIndex = 110
        Me.Button_2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_2.Text = "2"
        Me.Button_2.UseVisualStyleBackColor = False
        '
        'Button_3
        '
        Me.Button_3.BackColor = System.Drawing.Color.Gainsboro
        Me.Button_3.Location = New System.Drawing.Point(391, 480)
        Me.Button_3.Name = "Button_3"
        Me.Button_3.Size = New System.Drawing.Size(160, 100)
        Me.Button_3.TabIndex = 111
        Me.Button_3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_3.Text = "3"
        Me.Button_3.UseVisualStyleBackColor = False
        '
        'Button_del
        '
        Me.Button_del.BackColor = System.Drawing.Color.Gainsboro
        Me.Button_del.Location = New System.Drawing.Point(51, 590)
        Me.Button_del.Name = "Button_del"
        Me.Button_del.Size = New System.Drawing.Size(160, 100)
        Me.Button_del.TabIndex = 112
        Me.Button_del.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_del.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_del.Text = "DEL"
        Me.Button_del.UseVisualStyleBackColor = False
        '
        'Button_0
        '
        Me.Button_0.BackColor = System.Drawing.Color.Gainsboro
        Me.Button_0.Location = New System.Drawing.Point(221, 590)
        Me.Button_0.Name = "Button_0"
        Me.Button_0.Size = New System.Drawing.Size(160, 100)
        Me.Button_0.TabIndex = 113
        Me.Button_0.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button_0.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button_0.Text = "0"
        Me.Button_0.UseVisualStyleBackColor = False
        '
        'btn_anmelden
        '
        Me.btn_anmelden.BackColor = System.Drawing.Color.YellowGreen
        Me.btn_anmelden.Location = New System.Drawing.Point(391, 590)
        Me.btn_anmelden.Name = "btn_anmelden"
        Me.btn_anmelden.Size = New System.Drawing.Size(160, 100)
        Me.btn_anmelden.TabIndex = 114
        Me.btn_anmelden.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_anmelden.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_anmelden.Text = "anmelden"
        Me.btn_anmelden.UseVisualStyleBackColor = False
        '
        'lbl_GeraeteID
        '
        Me.lbl_GeraeteID.Location = New System.Drawing.Point(640, 150)
        Me.lbl_GeraeteID.Name = "lbl_GeraeteID"
        Me.lbl_GeraeteID.Size = New System.Drawing.Size(576, 160)
        Me.lbl_GeraeteID.TabIndex = 115
        Me.lbl_GeraeteID.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_GeraeteID.Text = "GeräteID:"
        '
        'btn_Tischuebersicht
        '
        Me.btn_Tischuebersicht.BackColor = System.Drawing.Color.Yellow
        Me.btn_Tischuebersicht.Location = New System.Drawing.Point(640, 320)
        Me.btn_Tischuebersicht.Name = "btn_Tischuebersicht"
        Me.btn_Tischuebersicht.Size = New System.Drawing.Size(576, 124)
        Me.btn_Tischuebersicht.TabIndex = 116
        Me.btn_Tischuebersicht.Enabled = False
        Me.btn_Tischuebersicht.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Tischuebersicht.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Tischuebersicht.Text = "Start / Tischübersicht"
        Me.btn_Tischuebersicht.UseVisualStyleBackColor = False
        '
        'btn_Manager
        '
        Me.btn_Manager.BackColor = System.Drawing.Color.Gainsboro
        Me.btn_Manager.Location = New System.Drawing.Point(640, 454)
        Me.btn_Manager.Name = "btn_Manager"
        Me.btn_Manager.Size = New System.Drawing.Size(283, 100)
        Me.btn_Manager.TabIndex = 117
        Me.btn_Manager.Enabled = False
        Me.btn_Manager.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Manager.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Manager.Text = "Manager"
        Me.btn_Manager.UseVisualStyleBackColor = False
        '
        'btn_setup
        '
        Me.btn_setup.BackColor = System.Drawing.Color.Gainsboro
        Me.btn_setup.Location = New System.Drawing.Point(933, 454)
        Me.btn_setup.Name = "btn_setup"
        Me.btn_setup.Size = New System.Drawing.Size(283, 100)
        Me.btn_setup.TabIndex = 118
        Me.btn_setup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_setup.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_setup.Text = "Setup"
        Me.btn_setup.UseVisualStyleBackColor = False
        '
        'lbl_Fehlermeldung
        '
        Me.lbl_Fehlermeldung.Location = New System.Drawing.Point(640, 564)
        Me.lbl_Fehlermeldung.Name = "lbl_Fehlermeldung"
        Me.lbl_Fehlermeldung.Size = New System.Drawing.Size(576, 76)
        Me.lbl_Fehlermeldung.TabIndex = 119
        Me.lbl_Fehlermeldung.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Fehlermeldung.Text = ""
        Me.lbl_Fehlermeldung.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbl_Fehlermeldung.Visible = False
        '
        'btn_beenden
        '
        Me.btn_beenden.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btn_beenden.Location = New System.Drawing.Point(827, 650)
        Me.btn_beenden.Name = "btn_beenden"
        Me.btn_beenden.Size = New System.Drawing.Size(389, 124)
        Me.btn_beenden.TabIndex = 120
        Me.btn_beenden.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_beenden.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_beenden.ForeColor = System.Drawing.Color.Black
        Me.btn_beenden.Text = "Beenden"
        Me.btn_beenden.UseVisualStyleBackColor = False
        '
        'frm_Hauptform
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1280, 800)
        Me.Controls.Add(Me.btn_beenden)
        Me.Controls.Add(Me.lbl_Fehlermeldung)
        Me.Controls.Add(Me.btn_setup)
        Me.Controls.Add(Me.btn_Manager)
        Me.Controls.Add(Me.btn_Tischuebersicht)
        Me.Controls.Add(Me.lbl_GeraeteID)
        Me.Controls.Add(Me.btn_anmelden)
        Me.Controls.Add(Me.Button_0)
        Me.Controls.Add(Me.Button_del)
        Me.Controls.Add(Me.Button_3)
        Me.Controls.Add(Me.Button_2)
        Me.Controls.Add(Me.Button_1)
        Me.Controls.Add(Me.Button_6)
        Me.Controls.Add(Me.Button_5)
        Me.Controls.Add(Me.Button_4)
        Me.Controls.Add(Me.Button_9)
        Me.Controls.Add(Me.Button_8)
        Me.Controls.Add(Me.Button_7)
        Me.Controls.Add(Me.TextBox_Benutzerkennung)
        Me.Controls.Add(Me.lbl_Benutzerkennungeingeben)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_Hauptform"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LanvoVex"
        Me.Panel1.ResumeLayout(False)
        Me.Panel_sendenempfangen.ResumeLayout(False)
        CType(Me.PictureBox_XX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel_sendenempfangen As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lbl_timeout As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PictureBox_XX As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_Version As System.Windows.Forms.Label
    Friend WithEvents lbl_Benutzerkennungeingeben As System.Windows.Forms.Label
    Friend WithEvents TextBox_Benutzerkennung As System.Windows.Forms.TextBox
    Friend WithEvents Button_7 As System.Windows.Forms.Button
    Friend WithEvents Button_8 As System.Windows.Forms.Button
    Friend WithEvents Button_9 As System.Windows.Forms.Button
    Friend WithEvents Button_4 As System.Windows.Forms.Button
    Friend WithEvents Button_5 As System.Windows.Forms.Button
    Friend WithEvents Button_6 As System.Windows.Forms.Button
    Friend WithEvents Button_1 As System.Windows.Forms.Button
    Friend WithEvents Button_2 As System.Windows.Forms.Button
    Friend WithEvents Button_3 As System.Windows.Forms.Button
    Friend WithEvents Button_del As System.Windows.Forms.Button
    Friend WithEvents Button_0 As System.Windows.Forms.Button
    Friend WithEvents btn_anmelden As System.Windows.Forms.Button
    Friend WithEvents lbl_GeraeteID As System.Windows.Forms.Label
    Friend WithEvents btn_Tischuebersicht As System.Windows.Forms.Button
    Friend WithEvents btn_Manager As System.Windows.Forms.Button
    Friend WithEvents btn_setup As System.Windows.Forms.Button
    Friend WithEvents lbl_Fehlermeldung As System.Windows.Forms.Label
    Friend WithEvents btn_beenden As System.Windows.Forms.Button
End Class
