''' <summary>
''' Moves the serial-port, data-format and startup options between My.Settings and the form's
''' controls. On load, the port list is filled from the ports currently present and each control
''' takes its stored value. The close button checks the numeric fields, writes every control back,
''' saves and closes the form. The data folder is picked through frm_Hauptform's folder dialog and
''' saved at once.
''' </summary>
Public Class frm_Einstellungen
    Private Sub btn_beenden_Click(sender As Object, e As EventArgs) Handles btn_beenden.Click
        FuelleComboBoxMitComSchnittstellen(ComboBox_com)
        My.Settings.comport = ComboBox_com.Text
        My.Settings.comparitaet = ComboBox_Paritaet.Text
        ' Text that is not numeric is replaced with a default before it is stored, so the setting
        ' always gets a number string; for example "abc" becomes "2400".
        If Not IsNumeric(ComboBox_baud.Text) Then
            ComboBox_baud.Text = "2400"
        End If
        My.Settings.combaud = ComboBox_baud.Text

        If Not IsNumeric(ComboBox_Datenbits.Text) Then
            ComboBox_Datenbits.Text = "8"
        End If
        My.Settings.comdatenbits = ComboBox_Datenbits.Text


        If Not IsNumeric(ComboBox_Stopbits.Text) Then
            ComboBox_Stopbits.Text = "1"
        End If
        My.Settings.comstopbits = ComboBox_Stopbits.Text

        My.Settings.datenformat = ComboBox_Datenformat.Text

        My.Settings.kreditkellnerbezogen = checkbox_Kellnerbezogen.Checked
        My.Settings.syncsofortstarten = CheckBox_autostart.Checked

        My.Settings.minimiert = CheckBox_minimiert.Checked
        My.Settings.timerintervall = TrackBar1.Value
        ' Save writes every assignment above to disk; without it the values would last only for
        ' the current run.
        My.Settings.Save()
        Me.Close()
    End Sub

    Sub FuelleComboBoxMitComSchnittstellen(ByVal CB As ComboBox)
        Dim My_COMPORTS As String
        ' GetPortNames lists the serial ports present at this moment, so the list is rebuilt on
        ' every call and is empty when there are no ports.
        Dim array_com() As String = System.IO.Ports.SerialPort.GetPortNames()
        ' Array mit com Ports aus Registry
        Dim i As Integer = 0
        CB.Items.Clear() ' Vorher leeren
        For Each My_COMPORTS In array_com
            CB.Items.Add(My_COMPORTS) ' Jetzt einfügen
            i += 1 ' Solange weiterzählen, bis alle eingefügt
        Next
    End Sub


    Private Sub frm_Einstellungen_Load(sender As Object, e As EventArgs) Handles Me.Load
        FuelleComboBoxMitComSchnittstellen(ComboBox_com)
        ' Setting Text after filling the list shows the stored port even if that port is no longer
        ' in the list.
        ComboBox_com.Text = My.Settings.comport
        ComboBox_baud.Text = My.Settings.combaud.ToString
        ComboBox_Paritaet.Text = My.Settings.comparitaet
        ComboBox_Datenbits.Text = My.Settings.comdatenbits.ToString
        ComboBox_Stopbits.Text = My.Settings.comstopbits.ToString

        CheckBox_autostart.Checked = My.Settings.syncsofortstarten

        checkbox_Kellnerbezogen.Checked = My.Settings.kreditkellnerbezogen


        ' An empty format is replaced by the default and saved at once, so later reads of the
        ' setting get that value.
        If My.Settings.datenformat = "" Then
            My.Settings.datenformat = "KKAAAAMMMTTT"
        End If
        My.Settings.Save()
        ComboBox_Datenformat.Text = My.Settings.datenformat

        CheckBox_minimiert.Checked = My.Settings.minimiert
        ' TrackBar.Value throws if the stored interval lies outside the trackbar's
        ' Minimum..Maximum range.
        TrackBar1.Value = My.Settings.timerintervall

        lbl_datenpfad.Text = "Datenpfad:       " & My.Settings.flexX_Datenverzeichnis
    End Sub

    Private Sub btn_Datenpfad_Click(sender As Object, e As EventArgs) Handles btn_Datenpfad.Click
        ' The dialog opens only when File.Exists finds no file at the stored path; cancelling
        ' leaves the setting and the label unchanged.
        If System.IO.File.Exists(My.Settings.flexX_Datenverzeichnis) = False Then
            frm_Hauptform.FolderBrowserDialog1.ShowNewFolderButton = True
            frm_Hauptform.FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.Desktop
            If frm_Hauptform.FolderBrowserDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
            My.Settings.flexX_Datenverzeichnis = frm_Hauptform.FolderBrowserDialog1.SelectedPath

            lbl_datenpfad.Text = "Datenpfad:       " & My.Settings.flexX_Datenverzeichnis
            My.Settings.Save()
        End If
    End Sub
End Class
