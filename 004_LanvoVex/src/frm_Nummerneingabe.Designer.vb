<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Nummerneingabe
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Nummerneingabe))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lbl_titel = New System.Windows.Forms.Label()
        Me.PictureBox_XX = New System.Windows.Forms.PictureBox()
        Me.lbl_Copyright = New System.Windows.Forms.Label()
        Me.lbl_Version = New System.Windows.Forms.Label()
        Me.btn_komma = New System.Windows.Forms.Button()
        Me.lbl_Summe = New System.Windows.Forms.Label()
        Me.btn_Nr0 = New System.Windows.Forms.Button()
        Me.btn_DEL = New System.Windows.Forms.Button()
        Me.btn_Nr3 = New System.Windows.Forms.Button()
        Me.btn_Nr2 = New System.Windows.Forms.Button()
        Me.btn_Nr6 = New System.Windows.Forms.Button()
        Me.btn_Nr1 = New System.Windows.Forms.Button()
        Me.btn_Nr5 = New System.Windows.Forms.Button()
        Me.btn_Nr4 = New System.Windows.Forms.Button()
        Me.btn_Nr9 = New System.Windows.Forms.Button()
        Me.btn_Nr8 = New System.Windows.Forms.Button()
        Me.btn_Nr7 = New System.Windows.Forms.Button()
        Me.btn_beenden = New System.Windows.Forms.Button()
        Me.btn_Abbruch = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox_XX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lbl_titel)
        Me.Panel1.Controls.Add(Me.PictureBox_XX)
        Me.Panel1.Controls.Add(Me.lbl_Copyright)
        Me.Panel1.Controls.Add(Me.lbl_Version)
        Me.Panel1.Location = New System.Drawing.Point(-1, -1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1440, 126)
        Me.Panel1.TabIndex = 97
        '
        'lbl_titel
        '
        Me.lbl_titel.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_titel.Location = New System.Drawing.Point(973, 46)
        Me.lbl_titel.Name = "lbl_titel"
        Me.lbl_titel.Size = New System.Drawing.Size(277, 36)
        Me.lbl_titel.TabIndex = 112
        Me.lbl_titel.Text = "Nummerneingabe"
        Me.lbl_titel.TextAlign = System.Drawing.ContentAlignment.TopRight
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
        'lbl_Copyright
        '
        Me.lbl_Copyright.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_Copyright.ForeColor = System.Drawing.Color.Black
        Me.lbl_Copyright.Location = New System.Drawing.Point(357, 46)
        Me.lbl_Copyright.Name = "lbl_Copyright"
        Me.lbl_Copyright.Size = New System.Drawing.Size(237, 22)
        Me.lbl_Copyright.TabIndex = 80
        Me.lbl_Copyright.Text = "©2014 torlevia.at Software"
        '
        'lbl_Version
        '
        Me.lbl_Version.Location = New System.Drawing.Point(357, 71)
        Me.lbl_Version.Name = "lbl_Version"
        Me.lbl_Version.Size = New System.Drawing.Size(300, 20)
        Me.lbl_Version.TabIndex = 77
        Me.lbl_Version.Text = "Versionsnummer: 1.0.0.0."
        '
        'btn_komma
        '
        Me.btn_komma.BackColor = System.Drawing.Color.White
        Me.btn_komma.Font = New System.Drawing.Font("Tahoma", 22.0!, System.Drawing.FontStyle.Bold)
        Me.btn_komma.Location = New System.Drawing.Point(312, 601)
        Me.btn_komma.Name = "btn_komma"
        Me.btn_komma.Size = New System.Drawing.Size(120, 120)
        Me.btn_komma.TabIndex = 58
        Me.btn_komma.Tag = ","
        Me.btn_komma.Text = ","
        Me.btn_komma.UseVisualStyleBackColor = False
        '
        'lbl_Summe
        '
        Me.lbl_Summe.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_Summe.Font = New System.Drawing.Font("Microsoft Sans Serif", 48.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Summe.Location = New System.Drawing.Point(770, 223)
        Me.lbl_Summe.Name = "lbl_Summe"
        Me.lbl_Summe.Size = New System.Drawing.Size(316, 80)
        Me.lbl_Summe.TabIndex = 59
        Me.lbl_Summe.Text = "0,00"
        Me.lbl_Summe.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'btn_Nr0
        '
        Me.btn_Nr0.BackColor = System.Drawing.Color.White
        Me.btn_Nr0.Font = New System.Drawing.Font("Tahoma", 22.0!, System.Drawing.FontStyle.Bold)
        Me.btn_Nr0.Location = New System.Drawing.Point(186, 601)
        Me.btn_Nr0.Name = "btn_Nr0"
        Me.btn_Nr0.Size = New System.Drawing.Size(120, 120)
        Me.btn_Nr0.TabIndex = 56
        Me.btn_Nr0.Tag = "0"
        Me.btn_Nr0.Text = "0"
        Me.btn_Nr0.UseVisualStyleBackColor = False
        '
        'btn_DEL
        '
        Me.btn_DEL.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn_DEL.Font = New System.Drawing.Font("Tahoma", 22.0!, System.Drawing.FontStyle.Bold)
        Me.btn_DEL.Location = New System.Drawing.Point(438, 601)
        Me.btn_DEL.Name = "btn_DEL"
        Me.btn_DEL.Size = New System.Drawing.Size(120, 120)
        Me.btn_DEL.TabIndex = 57
        Me.btn_DEL.Tag = ""
        Me.btn_DEL.Text = "DEL"
        Me.btn_DEL.UseVisualStyleBackColor = False
        '
        'btn_Nr3
        '
        Me.btn_Nr3.BackColor = System.Drawing.Color.White
        Me.btn_Nr3.Font = New System.Drawing.Font("Tahoma", 22.0!, System.Drawing.FontStyle.Bold)
        Me.btn_Nr3.Location = New System.Drawing.Point(438, 475)
        Me.btn_Nr3.Name = "btn_Nr3"
        Me.btn_Nr3.Size = New System.Drawing.Size(120, 120)
        Me.btn_Nr3.TabIndex = 55
        Me.btn_Nr3.Tag = "3"
        Me.btn_Nr3.Text = "3"
        Me.btn_Nr3.UseVisualStyleBackColor = False
        '
        'btn_Nr2
        '
        Me.btn_Nr2.BackColor = System.Drawing.Color.White
        Me.btn_Nr2.Font = New System.Drawing.Font("Tahoma", 22.0!, System.Drawing.FontStyle.Bold)
        Me.btn_Nr2.Location = New System.Drawing.Point(312, 475)
        Me.btn_Nr2.Name = "btn_Nr2"
        Me.btn_Nr2.Size = New System.Drawing.Size(120, 120)
        Me.btn_Nr2.TabIndex = 54
        Me.btn_Nr2.Tag = "2"
        Me.btn_Nr2.Text = "2"
        Me.btn_Nr2.UseVisualStyleBackColor = False
        '
        'btn_Nr6
        '
        Me.btn_Nr6.BackColor = System.Drawing.Color.White
        Me.btn_Nr6.Font = New System.Drawing.Font("Tahoma", 22.0!, System.Drawing.FontStyle.Bold)
        Me.btn_Nr6.Location = New System.Drawing.Point(438, 349)
        Me.btn_Nr6.Name = "btn_Nr6"
        Me.btn_Nr6.Size = New System.Drawing.Size(120, 120)
        Me.btn_Nr6.TabIndex = 52
        Me.btn_Nr6.Tag = "6"
        Me.btn_Nr6.Text = "6"
        Me.btn_Nr6.UseVisualStyleBackColor = False
        '
        'btn_Nr1
        '
        Me.btn_Nr1.BackColor = System.Drawing.Color.White
        Me.btn_Nr1.Font = New System.Drawing.Font("Tahoma", 22.0!, System.Drawing.FontStyle.Bold)
        Me.btn_Nr1.Location = New System.Drawing.Point(186, 475)
        Me.btn_Nr1.Name = "btn_Nr1"
        Me.btn_Nr1.Size = New System.Drawing.Size(120, 120)
        Me.btn_Nr1.TabIndex = 53
        Me.btn_Nr1.Tag = "1"
        Me.btn_Nr1.Text = "1"
        Me.btn_Nr1.UseVisualStyleBackColor = False
        '
        'btn_Nr5
        '
        Me.btn_Nr5.BackColor = System.Drawing.Color.White
        Me.btn_Nr5.Font = New System.Drawing.Font("Tahoma", 22.0!, System.Drawing.FontStyle.Bold)
        Me.btn_Nr5.Location = New System.Drawing.Point(312, 349)
        Me.btn_Nr5.Name = "btn_Nr5"
        Me.btn_Nr5.Size = New System.Drawing.Size(120, 120)
        Me.btn_Nr5.TabIndex = 51
        Me.btn_Nr5.Tag = "5"
        Me.btn_Nr5.Text = "5"
        Me.btn_Nr5.UseVisualStyleBackColor = False
        '
        'btn_Nr4
        '
        Me.btn_Nr4.BackColor = System.Drawing.Color.White
        Me.btn_Nr4.Font = New System.Drawing.Font("Tahoma", 22.0!, System.Drawing.FontStyle.Bold)
        Me.btn_Nr4.Location = New System.Drawing.Point(186, 349)
        Me.btn_Nr4.Name = "btn_Nr4"
        Me.btn_Nr4.Size = New System.Drawing.Size(120, 120)
        Me.btn_Nr4.TabIndex = 50
        Me.btn_Nr4.Tag = "4"
        Me.btn_Nr4.Text = "4"
        Me.btn_Nr4.UseVisualStyleBackColor = False
        '
        'btn_Nr9
        '
        Me.btn_Nr9.BackColor = System.Drawing.Color.White
        Me.btn_Nr9.Font = New System.Drawing.Font("Tahoma", 22.0!, System.Drawing.FontStyle.Bold)
        Me.btn_Nr9.Location = New System.Drawing.Point(438, 223)
        Me.btn_Nr9.Name = "btn_Nr9"
        Me.btn_Nr9.Size = New System.Drawing.Size(120, 120)
        Me.btn_Nr9.TabIndex = 49
        Me.btn_Nr9.Tag = "9"
        Me.btn_Nr9.Text = "9"
        Me.btn_Nr9.UseVisualStyleBackColor = False
        '
        'btn_Nr8
        '
        Me.btn_Nr8.BackColor = System.Drawing.Color.White
        Me.btn_Nr8.Font = New System.Drawing.Font("Tahoma", 22.0!, System.Drawing.FontStyle.Bold)
        Me.btn_Nr8.Location = New System.Drawing.Point(312, 223)
        Me.btn_Nr8.Name = "btn_Nr8"
        Me.btn_Nr8.Size = New System.Drawing.Size(120, 120)
        Me.btn_Nr8.TabIndex = 48
        Me.btn_Nr8.Tag = "8"
        Me.btn_Nr8.Text = "8"
        Me.btn_Nr8.UseVisualStyleBackColor = False
        '
        'btn_Nr7
        '
        Me.btn_Nr7.BackColor = System.Drawing.Color.White
        Me.btn_Nr7.Font = New System.Drawing.Font("Tahoma", 22.0!, System.Drawing.FontStyle.Bold)
        Me.btn_Nr7.Location = New System.Drawing.Point(186, 223)
        Me.btn_Nr7.Name = "btn_Nr7"
        Me.btn_Nr7.Size = New System.Drawing.Size(120, 120)
        Me.btn_Nr7.TabIndex = 47
        Me.btn_Nr7.Tag = "7"
        Me.btn_Nr7.Text = "7"
        Me.btn_Nr7.UseVisualStyleBackColor = False
        '
        'btn_beenden
        '
        Me.btn_beenden.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn_beenden.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_beenden.ForeColor = System.Drawing.Color.Black
        Me.btn_beenden.Location = New System.Drawing.Point(775, 601)
        Me.btn_beenden.Name = "btn_beenden"
        Me.btn_beenden.Size = New System.Drawing.Size(311, 120)
        Me.btn_beenden.TabIndex = 100
        Me.btn_beenden.Text = "Übernehmen"
        Me.btn_beenden.UseVisualStyleBackColor = False
        '
        'btn_Abbruch
        '
        Me.btn_Abbruch.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btn_Abbruch.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_Abbruch.ForeColor = System.Drawing.Color.Black
        Me.btn_Abbruch.Location = New System.Drawing.Point(775, 465)
        Me.btn_Abbruch.Name = "btn_Abbruch"
        Me.btn_Abbruch.Size = New System.Drawing.Size(311, 120)
        Me.btn_Abbruch.TabIndex = 101
        Me.btn_Abbruch.Text = "Abbruch"
        Me.btn_Abbruch.UseVisualStyleBackColor = False
        '
        'frm_Nummerneingabe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1280, 800)
        Me.Controls.Add(Me.btn_komma)
        Me.Controls.Add(Me.btn_Nr0)
        Me.Controls.Add(Me.btn_beenden)
        Me.Controls.Add(Me.lbl_Summe)
        Me.Controls.Add(Me.btn_Abbruch)
        Me.Controls.Add(Me.btn_DEL)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btn_Nr3)
        Me.Controls.Add(Me.btn_Nr7)
        Me.Controls.Add(Me.btn_Nr2)
        Me.Controls.Add(Me.btn_Nr8)
        Me.Controls.Add(Me.btn_Nr1)
        Me.Controls.Add(Me.btn_Nr9)
        Me.Controls.Add(Me.btn_Nr6)
        Me.Controls.Add(Me.btn_Nr4)
        Me.Controls.Add(Me.btn_Nr5)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_Nummerneingabe"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TorleVia FlexX Tablet Nummerneingabe"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox_XX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lbl_titel As System.Windows.Forms.Label
    Friend WithEvents PictureBox_XX As System.Windows.Forms.PictureBox
    Friend WithEvents lbl_Copyright As System.Windows.Forms.Label
    Friend WithEvents lbl_Version As System.Windows.Forms.Label
    Friend WithEvents btn_komma As System.Windows.Forms.Button
    Friend WithEvents lbl_Summe As System.Windows.Forms.Label
    Friend WithEvents btn_Nr0 As System.Windows.Forms.Button
    Friend WithEvents btn_DEL As System.Windows.Forms.Button
    Friend WithEvents btn_Nr3 As System.Windows.Forms.Button
    Friend WithEvents btn_Nr2 As System.Windows.Forms.Button
    Friend WithEvents btn_Nr6 As System.Windows.Forms.Button
    Friend WithEvents btn_Nr1 As System.Windows.Forms.Button
    Friend WithEvents btn_Nr5 As System.Windows.Forms.Button
    Friend WithEvents btn_Nr4 As System.Windows.Forms.Button
    Friend WithEvents btn_Nr9 As System.Windows.Forms.Button
    Friend WithEvents btn_Nr8 As System.Windows.Forms.Button
    Friend WithEvents btn_Nr7 As System.Windows.Forms.Button
    Friend WithEvents btn_beenden As System.Windows.Forms.Button
    Friend WithEvents btn_Abbruch As System.Windows.Forms.Button
End Class
