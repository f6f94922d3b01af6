' The settings dialog (reached from the main form behind a manager's login code).
Public Class EinstellungenTests
    Implements IDisposable
    ''' <summary>
    ''' Made per test; NeuerDatenordner also points flexX_Datenverzeichnis at it. That is the path
    ''' the dialog shows, and the one it keeps when the folder choice is cancelled.
    ''' </summary>
    ReadOnly Daten As String = NeuerDatenordner()
    ReadOnly Dialog As frm_Einstellungen

    Public Sub New()
        ' Clearing the default instance makes the next read of the property build a new dialog, so
        ' no state from an earlier test carries over.
        PririLor.My.MyProject.Forms.frm_Einstellungen = Nothing
        Dialog = PririLor.My.MyProject.Forms.frm_Einstellungen
        Dialog.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        PririLor.My.MyProject.Forms.frm_Einstellungen = Nothing
        Directory.Delete(Daten, True)
    End Sub

    <Fact>
    Sub Speichern_uebernimmt_COM_Parameter_Format_Kredit_Autostart_Minimiert_und_Intervall()
        Assert.Contains(Daten, Dialog.lbl_datenpfad.Text)
        Dialog.ComboBox_com.Text = "COM7"
        Dialog.ComboBox_baud.Text = "9600"
        Dialog.ComboBox_Paritaet.Text = "1"
        Dialog.ComboBox_Datenbits.Text = "4"
        Dialog.ComboBox_Stopbits.Text = "2"
        Dialog.ComboBox_Datenformat.Text = "KKAAAATTT:HHMMDDMM"
        Dialog.checkbox_Kellnerbezogen.Checked = False
        Dialog.CheckBox_autostart.Checked = True
        Dialog.CheckBox_minimiert.Checked = True
        Dialog.TrackBar1.Value = 2500
        ' Clicking btn_beenden writes the controls into the settings; the assertion after it reads
        ' them back from My.Settings.
        Dialog.btn_beenden.PerformClick()
        Dim E = Einstellungen
        ' The ten values are joined with "|" in one string, so a single assertion compares them
        ' all in the order the controls were set.
        Assert.Equal("COM7|9600|1|4|2|KKAAAATTT:HHMMDDMM|False|True|True|2500", String.Join("|", E.comport, E.combaud, E.comparitaet, E.comdatenbits, E.comstopbits, E.datenformat, E.kreditkellnerbezogen, E.syncsofortstarten, E.minimiert, E.timerintervall))
    End Sub

    ' The folder dialog is cancelled as soon as it shows.
    <Fact>
    Sub Abbrechen_der_Ordnerauswahl_behaelt_den_Datenpfad()
        ' PerformClick does not return while the modal folder dialog is open. A Forms timer ticks
        ' inside that dialog's message loop, finds the dialog among the open forms and cancels it.
        Dim Uhr As New Timer With {.Interval = 200}
        AddHandler Uhr.Tick, Sub()
                                 For Each Fenster As Form In Application.OpenForms
                                     If Fenster.Modal Then
                                         Uhr.Stop()
                                         Fenster.DialogResult = DialogResult.Cancel
                                         Exit For
                                     End If
                                 Next
                             End Sub
        Uhr.Start()
        Dialog.btn_Datenpfad.PerformClick()
        ' Disposed once the click has returned, so no further tick can reach a later test.
        Uhr.Dispose()
        Assert.Equal(Daten, Einstellungen.flexX_Datenverzeichnis)
        Assert.Contains(Daten, Dialog.lbl_datenpfad.Text)
    End Sub

    <Fact>
    Sub Eine_nicht_numerische_Baudrate_wird_2400()
        Dialog.ComboBox_baud.Text = "schnell"
        Dialog.btn_beenden.PerformClick()
        Assert.Equal(2400, Einstellungen.combaud)
    End Sub
End Class
