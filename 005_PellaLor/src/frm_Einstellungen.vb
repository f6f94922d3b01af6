''' <summary>
''' Acts as a settings dialog that moves values between the main form, the on-screen controls and
''' persisted application settings. On load, article numbers and descriptions are copied from
''' frm_hauptform's two arrays into the left boxes (slots 1 to 6) and right boxes (slots 11 to 16).
''' Serial-port, data-format, autostart and credit/debit options are read from My.Settings into the
''' controls. The exit button writes everything back the same way, saves the settings, calls the
''' main form's SpeichereTasten and closes. Both handlers use the same slot mapping, so a change to
''' one must be mirrored in the other.
''' </summary>
Public Class frm_Einstellungen

    Private Sub btn_beenden_Click(sender As Object, e As EventArgs) Handles btn_beenden.Click

        ' Left boxes map to array slots 1 to 6 and right boxes to 11 to 16, so slots 7 to 10 are
        ' never written by this form.
        frm_hauptform.AnlagenArtikelNummer(1) = LN1.Text
        frm_hauptform.AnlagenArtikelNummer(2) = LN2.Text
        frm_hauptform.AnlagenArtikelNummer(3) = LN3.Text
        frm_hauptform.AnlagenArtikelNummer(4) = LN4.Text
        frm_hauptform.AnlagenArtikelNummer(5) = LN5.Text
        frm_hauptform.AnlagenArtikelNummer(6) = LN6.Text

        frm_hauptform.AnlagenArtikelNummer(11) = RN1.Text
        frm_hauptform.AnlagenArtikelNummer(12) = RN2.Text
        frm_hauptform.AnlagenArtikelNummer(13) = RN3.Text
        frm_hauptform.AnlagenArtikelNummer(14) = RN4.Text
        frm_hauptform.AnlagenArtikelNummer(15) = RN5.Text
        frm_hauptform.AnlagenArtikelNummer(16) = RN6.Text

        frm_hauptform.AnlagenArtikelBezeichnung(1) = LA1.Text
        frm_hauptform.AnlagenArtikelBezeichnung(2) = LA2.Text
        frm_hauptform.AnlagenArtikelBezeichnung(3) = LA3.Text
        frm_hauptform.AnlagenArtikelBezeichnung(4) = LA4.Text
        frm_hauptform.AnlagenArtikelBezeichnung(5) = LA5.Text
        frm_hauptform.AnlagenArtikelBezeichnung(6) = LA6.Text

        frm_hauptform.AnlagenArtikelBezeichnung(11) = RA1.Text
        frm_hauptform.AnlagenArtikelBezeichnung(12) = RA2.Text
        frm_hauptform.AnlagenArtikelBezeichnung(13) = RA3.Text
        frm_hauptform.AnlagenArtikelBezeichnung(14) = RA4.Text
        frm_hauptform.AnlagenArtikelBezeichnung(15) = RA5.Text
        frm_hauptform.AnlagenArtikelBezeichnung(16) = RA6.Text

        ' The port text is stored before the port list is rebuilt on the next line.
        My.Settings.comport = ComboBox_com.Text
        FuelleComboBoxMitComSchnittstellen(ComboBox_com)
        My.Settings.comparitaet = ComboBox_Paritaet.Text

        ' Non-numeric entries fall back to a default before conversion, so CType does not throw. A
        ' numeric but fractional text such as "2400.5" passes IsNumeric and is rounded to an
        ' Integer.
        If Not IsNumeric(ComboBox_baud.Text) Then
            ComboBox_baud.Text = "2400"
        End If
        My.Settings.combaud = CType(ComboBox_baud.Text, Integer)
        If Not IsNumeric(ComboBox_Datenbits.Text) Then
            ComboBox_Datenbits.Text = "8"
        End If
        My.Settings.comdatenbits = CType(ComboBox_Datenbits.Text, Integer)
        If Not IsNumeric(ComboBox_Stopbits.Text) Then
            ComboBox_Stopbits.Text = "1"
        End If
        My.Settings.comstopbits = CType(ComboBox_Stopbits.Text, Integer)

        My.Settings.datenformat = ComboBox_Datenformat.Text
        My.Settings.syncsofortstarten = CheckBox_autostart.Checked

        ' Only the credit button is read, so any state where it is unchecked stores False.
        If RadioButton_kredit.Checked Then
            My.Settings.IsKredit = True
        Else
            My.Settings.IsKredit = False
        End If

        ' Settings are persisted before the main form saves its own data and this dialog closes.
        My.Settings.Save()
        frm_hauptform.SpeichereTasten()

        Me.Close()
    End Sub

    ''' <summary>
    ''' Replaces the list with the serial port names the system reports at this moment, leaving it
    ''' empty when there are none.
    ''' </summary>
    Public Sub FuelleComboBoxMitComSchnittstellen(ByVal CB As ComboBox)

        Dim ports As String()
        ports = System.IO.Ports.SerialPort.GetPortNames()
        Dim i As Integer
        i = 0
        CB.Items.Clear()

        For Each port As String In ports
            CB.Items.Add(port)
            i = i + 1
        Next
    End Sub

    Private Sub frm_Einstellungen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LN1.Text = frm_hauptform.AnlagenArtikelNummer(1)
        LN2.Text = frm_hauptform.AnlagenArtikelNummer(2)
        LN3.Text = frm_hauptform.AnlagenArtikelNummer(3)
        LN4.Text = frm_hauptform.AnlagenArtikelNummer(4)
        LN5.Text = frm_hauptform.AnlagenArtikelNummer(5)
        LN6.Text = frm_hauptform.AnlagenArtikelNummer(6)
        RN1.Text = frm_hauptform.AnlagenArtikelNummer(11)
        RN2.Text = frm_hauptform.AnlagenArtikelNummer(12)
        RN3.Text = frm_hauptform.AnlagenArtikelNummer(13)
        RN4.Text = frm_hauptform.AnlagenArtikelNummer(14)
        RN5.Text = frm_hauptform.AnlagenArtikelNummer(15)
        RN6.Text = frm_hauptform.AnlagenArtikelNummer(16)

        LA1.Text = frm_hauptform.AnlagenArtikelBezeichnung(1)
        LA2.Text = frm_hauptform.AnlagenArtikelBezeichnung(2)
        LA3.Text = frm_hauptform.AnlagenArtikelBezeichnung(3)
        LA4.Text = frm_hauptform.AnlagenArtikelBezeichnung(4)
        LA5.Text = frm_hauptform.AnlagenArtikelBezeichnung(5)
        LA6.Text = frm_hauptform.AnlagenArtikelBezeichnung(6)
        RA1.Text = frm_hauptform.AnlagenArtikelBezeichnung(11)
        RA2.Text = frm_hauptform.AnlagenArtikelBezeichnung(12)
        RA3.Text = frm_hauptform.AnlagenArtikelBezeichnung(13)
        RA4.Text = frm_hauptform.AnlagenArtikelBezeichnung(14)
        RA5.Text = frm_hauptform.AnlagenArtikelBezeichnung(15)
        RA6.Text = frm_hauptform.AnlagenArtikelBezeichnung(16)

        ' The list is filled first, then the stored port is shown as the current text.
        FuelleComboBoxMitComSchnittstellen(ComboBox_com)
        ComboBox_com.Text = My.Settings.comport
        ComboBox_baud.Text = My.Settings.combaud.ToString()
        ComboBox_Paritaet.Text = My.Settings.comparitaet
        ComboBox_Datenbits.Text = My.Settings.comdatenbits.ToString()
        ComboBox_Stopbits.Text = My.Settings.comstopbits.ToString()

        CheckBox_autostart.Checked = My.Settings.syncsofortstarten
        ' Both radio buttons are set explicitly, so exactly one ends up checked whatever their
        ' designer state was.
        If My.Settings.IsKredit Then
            RadioButton_debit.Checked = False
            RadioButton_kredit.Checked = True
        Else
            RadioButton_debit.Checked = True
            RadioButton_kredit.Checked = False
        End If

        ' An empty format is replaced by the default pattern and saved right away, so the format
        ' box never starts blank.
        If My.Settings.datenformat = "" Then
            My.Settings.datenformat = "KKAAAAMMMTTT"
        End If
        My.Settings.Save()

        ComboBox_Datenformat.Text = My.Settings.datenformat
    End Sub
End Class
