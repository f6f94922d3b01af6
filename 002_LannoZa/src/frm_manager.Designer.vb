<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_manager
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
        Me.btn_Entsperren = New System.Windows.Forms.Button
        Me.lbl_Ausgabe = New System.Windows.Forms.Label
        Me.btn_beenden = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btn_Entsperren
        '
        Me.btn_Entsperren.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Entsperren.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btn_Entsperren.Location = New System.Drawing.Point(4, 10)
        Me.btn_Entsperren.Name = "btn_Entsperren"
        Me.btn_Entsperren.Size = New System.Drawing.Size(232, 36)
        Me.btn_Entsperren.TabIndex = 0
        Me.btn_Entsperren.Text = "Alle Tische entsperren"
        Me.btn_Entsperren.UseVisualStyleBackColor = False
        '
        'lbl_Ausgabe
        '
        Me.lbl_Ausgabe.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Ausgabe.Location = New System.Drawing.Point(4, 56)
        Me.lbl_Ausgabe.Name = "lbl_Ausgabe"
        Me.lbl_Ausgabe.Size = New System.Drawing.Size(232, 60)
        Me.lbl_Ausgabe.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btn_beenden
        '
        Me.btn_beenden.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_beenden.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn_beenden.Location = New System.Drawing.Point(4, 360)
        Me.btn_beenden.Name = "btn_beenden"
        Me.btn_beenden.Size = New System.Drawing.Size(232, 36)
        Me.btn_beenden.TabIndex = 1
        Me.btn_beenden.Text = "Zurück"
        Me.btn_beenden.UseVisualStyleBackColor = False
        '
        'frm_manager
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.YellowGreen
        Me.ClientSize = New System.Drawing.Size(240, 400)
        Me.ControlBox = False
        Me.Controls.Add(Me.btn_Entsperren)
        Me.Controls.Add(Me.lbl_Ausgabe)
        Me.Controls.Add(Me.btn_beenden)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frm_manager"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Manager"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btn_Entsperren As System.Windows.Forms.Button
    Friend WithEvents lbl_Ausgabe As System.Windows.Forms.Label
    Friend WithEvents btn_beenden As System.Windows.Forms.Button
End Class
