<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Tischuebersicht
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
        Me.ListView_Tische = New System.Windows.Forms.ListView
        Me.ColumnHeader_Nummer = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader_Name = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader_Summe = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader_belegt = New System.Windows.Forms.ColumnHeader
        Me.btn_beenden = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'ListView_Tische
        '
        Me.ListView_Tische.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView_Tische.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader_Nummer, Me.ColumnHeader_Name, Me.ColumnHeader_Summe, Me.ColumnHeader_belegt})
        Me.ListView_Tische.FullRowSelect = True
        Me.ListView_Tische.Location = New System.Drawing.Point(0, 0)
        Me.ListView_Tische.Name = "ListView_Tische"
        Me.ListView_Tische.Size = New System.Drawing.Size(240, 356)
        Me.ListView_Tische.TabIndex = 0
        Me.ListView_Tische.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader_Nummer
        '
        Me.ColumnHeader_Nummer.Text = "Nr"
        Me.ColumnHeader_Nummer.Width = 36
        '
        'ColumnHeader_Name
        '
        Me.ColumnHeader_Name.Text = "Name"
        Me.ColumnHeader_Name.Width = 74
        '
        'ColumnHeader_Summe
        '
        Me.ColumnHeader_Summe.Text = "Summe"
        Me.ColumnHeader_Summe.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader_Summe.Width = 56
        '
        'ColumnHeader_belegt
        '
        Me.ColumnHeader_belegt.Text = "belegt"
        Me.ColumnHeader_belegt.Width = 50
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
        'frm_Tischuebersicht
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.YellowGreen
        Me.ClientSize = New System.Drawing.Size(240, 400)
        Me.ControlBox = False
        Me.Controls.Add(Me.ListView_Tische)
        Me.Controls.Add(Me.btn_beenden)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frm_Tischuebersicht"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Tischübersicht"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ListView_Tische As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader_Nummer As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader_Name As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader_Summe As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader_belegt As System.Windows.Forms.ColumnHeader
    Friend WithEvents btn_beenden As System.Windows.Forms.Button
End Class
