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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Hauptform))
        Me.Panel_Grundeinstellungen = New System.Windows.Forms.Panel()
        Me.btn_flush = New System.Windows.Forms.Button()
        Me.btn_beenden = New System.Windows.Forms.Button()
        Me.btn_Start = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.pic_xXunten1 = New System.Windows.Forms.PictureBox()
        Me.panel_blinklicht = New System.Windows.Forms.Panel()
        Me.lbl_datensaetze = New System.Windows.Forms.Label()
        Me.ListBox_Status = New System.Windows.Forms.ListBox()
        Me.Groupbox_Einstellungen = New System.Windows.Forms.GroupBox()
        Me.btn_Einstellungen = New System.Windows.Forms.Button()
        Me.lbl_Datensatz = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lbl_Aktion = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.Panel_Grundeinstellungen.SuspendLayout()
        CType(Me.pic_xXunten1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Groupbox_Einstellungen.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel_Grundeinstellungen
        '
        Me.Panel_Grundeinstellungen.BackColor = System.Drawing.Color.White
        Me.Panel_Grundeinstellungen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_Grundeinstellungen.Controls.Add(Me.btn_flush)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.btn_beenden)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.btn_Start)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.Label8)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.Label9)
        Me.Panel_Grundeinstellungen.Controls.Add(Me.pic_xXunten1)
        Me.Panel_Grundeinstellungen.Location = New System.Drawing.Point(-1, 170)
        Me.Panel_Grundeinstellungen.Name = "Panel_Grundeinstellungen"
        Me.Panel_Grundeinstellungen.Size = New System.Drawing.Size(751, 82)
        Me.Panel_Grundeinstellungen.TabIndex = 108
        '
        'btn_flush
        '
        Me.btn_flush.Location = New System.Drawing.Point(435, 31)
        Me.btn_flush.Name = "btn_flush"
        Me.btn_flush.Size = New System.Drawing.Size(67, 23)
        Me.btn_flush.TabIndex = 16
        Me.btn_flush.Text = "senden"
        Me.btn_flush.UseVisualStyleBackColor = True
        '
        'btn_beenden
        '
        Me.btn_beenden.Location = New System.Drawing.Point(645, 30)
        Me.btn_beenden.Name = "btn_beenden"
        Me.btn_beenden.Size = New System.Drawing.Size(68, 25)
        Me.btn_beenden.TabIndex = 13
        Me.btn_beenden.Text = "beenden"
        Me.btn_beenden.UseVisualStyleBackColor = True
        '
        'btn_Start
        '
        Me.btn_Start.Location = New System.Drawing.Point(508, 30)
        Me.btn_Start.Name = "btn_Start"
        Me.btn_Start.Size = New System.Drawing.Size(131, 25)
        Me.btn_Start.TabIndex = 15
        Me.btn_Start.Text = "Synchronisation starten"
        Me.btn_Start.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(99, 42)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(149, 13)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Version 1.0.1 vom 07.06.2017"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(97, 17)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(313, 25)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "E-Protokoll Schankanlagentool "
        '
        'pic_xXunten1
        '
        Me.pic_xXunten1.Image = Global.PririLor.My.Resources.Resources.xX_big
        Me.pic_xXunten1.Location = New System.Drawing.Point(9, 6)
        Me.pic_xXunten1.Name = "pic_xXunten1"
        Me.pic_xXunten1.Size = New System.Drawing.Size(84, 67)
        Me.pic_xXunten1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic_xXunten1.TabIndex = 3
        Me.pic_xXunten1.TabStop = False
        '
        'panel_blinklicht
        '
        Me.panel_blinklicht.BackColor = System.Drawing.Color.White
        Me.panel_blinklicht.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panel_blinklicht.Location = New System.Drawing.Point(168, 17)
        Me.panel_blinklicht.Name = "panel_blinklicht"
        Me.panel_blinklicht.Size = New System.Drawing.Size(26, 26)
        Me.panel_blinklicht.TabIndex = 110
        '
        'lbl_datensaetze
        '
        Me.lbl_datensaetze.AutoSize = True
        Me.lbl_datensaetze.Location = New System.Drawing.Point(12, 149)
        Me.lbl_datensaetze.Name = "lbl_datensaetze"
        Me.lbl_datensaetze.Size = New System.Drawing.Size(205, 13)
        Me.lbl_datensaetze.TabIndex = 2
        Me.lbl_datensaetze.Text = "COM-Count: 0 / Gelesene Datensätze: 0  "
        '
        'ListBox_Status
        '
        Me.ListBox_Status.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox_Status.FormattingEnabled = True
        Me.ListBox_Status.ItemHeight = 14
        Me.ListBox_Status.Location = New System.Drawing.Point(15, 30)
        Me.ListBox_Status.Name = "ListBox_Status"
        Me.ListBox_Status.Size = New System.Drawing.Size(479, 116)
        Me.ListBox_Status.TabIndex = 0
        '
        'Groupbox_Einstellungen
        '
        Me.Groupbox_Einstellungen.Controls.Add(Me.btn_Einstellungen)
        Me.Groupbox_Einstellungen.Location = New System.Drawing.Point(500, 108)
        Me.Groupbox_Einstellungen.Name = "Groupbox_Einstellungen"
        Me.Groupbox_Einstellungen.Size = New System.Drawing.Size(213, 52)
        Me.Groupbox_Einstellungen.TabIndex = 112
        Me.Groupbox_Einstellungen.TabStop = False
        Me.Groupbox_Einstellungen.Text = "Parameter: COM1 / 2400 / n / 8 / 1"
        '
        'btn_Einstellungen
        '
        Me.btn_Einstellungen.Location = New System.Drawing.Point(6, 19)
        Me.btn_Einstellungen.Name = "btn_Einstellungen"
        Me.btn_Einstellungen.Size = New System.Drawing.Size(194, 25)
        Me.btn_Einstellungen.TabIndex = 14
        Me.btn_Einstellungen.Text = "Einstellungen ändern"
        Me.btn_Einstellungen.UseVisualStyleBackColor = True
        '
        'lbl_Datensatz
        '
        Me.lbl_Datensatz.AutoSize = True
        Me.lbl_Datensatz.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Datensatz.Location = New System.Drawing.Point(15, 46)
        Me.lbl_Datensatz.Name = "lbl_Datensatz"
        Me.lbl_Datensatz.Size = New System.Drawing.Size(91, 13)
        Me.lbl_Datensatz.TabIndex = 114
        Me.lbl_Datensatz.Text = "000000000000"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lbl_Datensatz)
        Me.Panel1.Controls.Add(Me.panel_blinklicht)
        Me.Panel1.Controls.Add(Me.lbl_Aktion)
        Me.Panel1.Location = New System.Drawing.Point(500, 30)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(213, 72)
        Me.Panel1.TabIndex = 115
        '
        'lbl_Aktion
        '
        Me.lbl_Aktion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Aktion.Location = New System.Drawing.Point(15, 13)
        Me.lbl_Aktion.Name = "lbl_Aktion"
        Me.lbl_Aktion.Size = New System.Drawing.Size(147, 46)
        Me.lbl_Aktion.TabIndex = 115
        Me.lbl_Aktion.Text = "Nicht aktiv!"
        '
        'Timer1
        '
        '
        'SerialPort1
        '
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(266, 14)
        Me.Label1.TabIndex = 116
        Me.Label1.Text = "Art Zeit Bediener Tisch Menge Artikel"
        '
        'frm_Hauptform
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(725, 250)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lbl_datensaetze)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ListBox_Status)
        Me.Controls.Add(Me.Groupbox_Einstellungen)
        Me.Controls.Add(Me.Panel_Grundeinstellungen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frm_Hauptform"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TorleVia FlexX Schankanlagentool für E-Protokoll"
        Me.Panel_Grundeinstellungen.ResumeLayout(False)
        Me.Panel_Grundeinstellungen.PerformLayout()
        CType(Me.pic_xXunten1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Groupbox_Einstellungen.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel_Grundeinstellungen As System.Windows.Forms.Panel
    Friend WithEvents btn_beenden As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents pic_xXunten1 As System.Windows.Forms.PictureBox
    Friend WithEvents panel_blinklicht As System.Windows.Forms.Panel
    Friend WithEvents ListBox_Status As System.Windows.Forms.ListBox
    Friend WithEvents Groupbox_Einstellungen As System.Windows.Forms.GroupBox
    Friend WithEvents btn_Start As System.Windows.Forms.Button
    Friend WithEvents btn_Einstellungen As System.Windows.Forms.Button
    Friend WithEvents lbl_datensaetze As System.Windows.Forms.Label
    Friend WithEvents lbl_Datensatz As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lbl_Aktion As System.Windows.Forms.Label
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btn_flush As System.Windows.Forms.Button
End Class
