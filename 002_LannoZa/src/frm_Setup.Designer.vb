<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Setup
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbl_GeraeteID = New System.Windows.Forms.Label
        Me.TextBox_GeraeteID = New System.Windows.Forms.TextBox
        Me.lbl_Servername = New System.Windows.Forms.Label
        Me.TextBox_Servername = New System.Windows.Forms.TextBox
        Me.lbl_Portnummer = New System.Windows.Forms.Label
        Me.NumericUpDown_Portnummer = New System.Windows.Forms.NumericUpDown
        Me.CheckBox_VerbindeAutomatisch = New System.Windows.Forms.CheckBox
        Me.CheckBox_Handelskassenmodus = New System.Windows.Forms.CheckBox
        Me.btn_speichern = New System.Windows.Forms.Button
        Me.btn_beenden = New System.Windows.Forms.Button
        CType(Me.NumericUpDown_Portnummer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_GeraeteID
        '
        Me.lbl_GeraeteID.Location = New System.Drawing.Point(4, 10)
        Me.lbl_GeraeteID.Name = "lbl_GeraeteID"
        Me.lbl_GeraeteID.Size = New System.Drawing.Size(232, 20)
        Me.lbl_GeraeteID.Text = "GeräteID:"
        '
        'TextBox_GeraeteID
        '
        Me.TextBox_GeraeteID.Location = New System.Drawing.Point(4, 32)
        Me.TextBox_GeraeteID.Name = "TextBox_GeraeteID"
        Me.TextBox_GeraeteID.Size = New System.Drawing.Size(232, 23)
        Me.TextBox_GeraeteID.TabIndex = 1
        '
        'lbl_Servername
        '
        Me.lbl_Servername.Location = New System.Drawing.Point(4, 64)
        Me.lbl_Servername.Name = "lbl_Servername"
        Me.lbl_Servername.Size = New System.Drawing.Size(232, 20)
        Me.lbl_Servername.Text = "Server IP:"
        '
        'TextBox_Servername
        '
        Me.TextBox_Servername.Location = New System.Drawing.Point(4, 86)
        Me.TextBox_Servername.Name = "TextBox_Servername"
        Me.TextBox_Servername.Size = New System.Drawing.Size(232, 23)
        Me.TextBox_Servername.TabIndex = 2
        '
        'lbl_Portnummer
        '
        Me.lbl_Portnummer.Location = New System.Drawing.Point(4, 118)
        Me.lbl_Portnummer.Name = "lbl_Portnummer"
        Me.lbl_Portnummer.Size = New System.Drawing.Size(232, 20)
        Me.lbl_Portnummer.Text = "Port:"
        '
        'NumericUpDown_Portnummer
        '
        Me.NumericUpDown_Portnummer.Location = New System.Drawing.Point(4, 140)
        Me.NumericUpDown_Portnummer.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.NumericUpDown_Portnummer.Name = "NumericUpDown_Portnummer"
        Me.NumericUpDown_Portnummer.Size = New System.Drawing.Size(232, 23)
        Me.NumericUpDown_Portnummer.TabIndex = 3
        '
        'CheckBox_VerbindeAutomatisch
        '
        Me.CheckBox_VerbindeAutomatisch.Location = New System.Drawing.Point(4, 176)
        Me.CheckBox_VerbindeAutomatisch.Name = "CheckBox_VerbindeAutomatisch"
        Me.CheckBox_VerbindeAutomatisch.Size = New System.Drawing.Size(232, 24)
        Me.CheckBox_VerbindeAutomatisch.TabIndex = 4
        Me.CheckBox_VerbindeAutomatisch.Text = "beim Start automatisch verbinden"
        '
        'CheckBox_Handelskassenmodus
        '
        Me.CheckBox_Handelskassenmodus.Location = New System.Drawing.Point(4, 206)
        Me.CheckBox_Handelskassenmodus.Name = "CheckBox_Handelskassenmodus"
        Me.CheckBox_Handelskassenmodus.Size = New System.Drawing.Size(232, 24)
        Me.CheckBox_Handelskassenmodus.TabIndex = 5
        Me.CheckBox_Handelskassenmodus.Text = "Handelskassenmodus"
        '
        'btn_speichern
        '
        Me.btn_speichern.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn_speichern.Location = New System.Drawing.Point(4, 359)
        Me.btn_speichern.Name = "btn_speichern"
        Me.btn_speichern.Size = New System.Drawing.Size(113, 36)
        Me.btn_speichern.TabIndex = 6
        Me.btn_speichern.Text = "Speichern"
        Me.btn_speichern.UseVisualStyleBackColor = False
        '
        'btn_beenden
        '
        Me.btn_beenden.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn_beenden.Location = New System.Drawing.Point(125, 359)
        Me.btn_beenden.Name = "btn_beenden"
        Me.btn_beenden.Size = New System.Drawing.Size(112, 36)
        Me.btn_beenden.TabIndex = 7
        Me.btn_beenden.Text = "Zurück"
        Me.btn_beenden.UseVisualStyleBackColor = False
        '
        'frm_Setup
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.YellowGreen
        Me.ClientSize = New System.Drawing.Size(240, 400)
        Me.ControlBox = False
        Me.Controls.Add(Me.lbl_GeraeteID)
        Me.Controls.Add(Me.TextBox_GeraeteID)
        Me.Controls.Add(Me.lbl_Servername)
        Me.Controls.Add(Me.TextBox_Servername)
        Me.Controls.Add(Me.lbl_Portnummer)
        Me.Controls.Add(Me.NumericUpDown_Portnummer)
        Me.Controls.Add(Me.CheckBox_VerbindeAutomatisch)
        Me.Controls.Add(Me.CheckBox_Handelskassenmodus)
        Me.Controls.Add(Me.btn_speichern)
        Me.Controls.Add(Me.btn_beenden)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frm_Setup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Setup"
        CType(Me.NumericUpDown_Portnummer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_GeraeteID As System.Windows.Forms.Label
    Friend WithEvents TextBox_GeraeteID As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Servername As System.Windows.Forms.Label
    Friend WithEvents TextBox_Servername As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Portnummer As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown_Portnummer As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBox_VerbindeAutomatisch As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox_Handelskassenmodus As System.Windows.Forms.CheckBox
    Friend WithEvents btn_speichern As System.Windows.Forms.Button
    Friend WithEvents btn_beenden As System.Windows.Forms.Button
End Class
