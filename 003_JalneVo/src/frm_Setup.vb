''' <summary>
''' Settings form for the connection to the host, the device ID, the operating options and a licence
''' code. On load, stored values from ProgrammSettings fill the controls. The test button first
''' checks the port, then writes the controls back into ProgrammSettings, saves and reloads the
''' settings, and sends a connection-test command over TCP. It then shows the result and the elapsed
''' time in lbl_status. The licence code is kept apart from this path: it is masked in its box and
''' written to My.Settings when the box loses focus.
''' </summary>
Public Class frm_Setup
    Private Sub PictureBox_XX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub frm_Setup_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

    End Sub

    Private Sub frm_Setup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lbl_status.Text = ""
        txt_lizenzcode.Text = My.Settings.Lizenzcode
        txt_lizenzcode.PasswordChar = "*"

        ComboBox_DeviceID.Text = ProgrammSettings.GeraeteID
        TextBox_Portnummer.Text = ProgrammSettings.Portnummer.ToString
        TextBox_Servername.Text = ProgrammSettings.Serveradresse
        CheckBox_Ping.Checked = ProgrammSettings.ZweimalVersuchen
        CheckBox_Handelskassenmodus.Checked = ProgrammSettings.Handelskassenmodus
        CheckBox_Navigation.Checked = ProgrammSettings.AlternativeNavigation
        ' The timeout list index is the stored TCPTimeout minus 3, the reverse of the mapping used
        ' in btn_Test_Click. A stored 7 selects index 4. Setting the index here also fires
        ' SelectedIndexChanged, so any stored value below 7 is shown as 7.
        ComboBox_timeout.SelectedIndex = ProgrammSettings.TCPTimeout - 3
        CheckBox_Kommunikationsstatusfenster.Checked = KommunikationsHinweis

    End Sub

    Private Sub btn_beenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_beenden.Click
        Me.Close()
    End Sub

    Private Sub ComboBox_timeout_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ComboBox_timeout.KeyUp
        ' Any key released in the box puts the selection back to the stored timeout, so typing
        ' cannot change the value.
        ComboBox_timeout.SelectedIndex = ProgrammSettings.TCPTimeout - 3

    End Sub

    Private Sub ComboBox_timeout_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_timeout.SelectedIndexChanged
        ' Indexes below 4 are raised to 4, which makes 7 the smallest timeout btn_Test_Click can
        ' save. Picking index 1 gives index 4 and a timeout of 7.
        If ComboBox_timeout.SelectedIndex < 4 Then ComboBox_timeout.SelectedIndex = 4

    End Sub

    Private Sub btn_Test_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Test.Click

        ' A port that is no whole number is refused before any setting is taken over.
        If Not Integer.TryParse(TextBox_Portnummer.Text, Nothing) Then
            lbl_status.Text = "Portnummer ungültig"
            lbl_status.BackColor = Color.Red
            lbl_status.ForeColor = Color.Yellow
            lbl_status.Visible = True
            Exit Sub
        End If
        ' Closing stays blocked during the test and is enabled again in both result branches
        ' below.
        btn_beenden.Enabled = False
        ProgrammSettings.Serveradresse = TextBox_Servername.Text
        ' The text is given to the numeric port setting only after TryParse above has accepted it.
        ProgrammSettings.Portnummer = TextBox_Portnummer.Text

        ' A device ID must be exactly 8 characters long. Any other length, such as "TAB1", is
        ' replaced by "TABLET01" both in the box and in the saved setting.
        If ComboBox_DeviceID.Text.Length <> 8 Then ComboBox_DeviceID.Text = "TABLET01"
        ProgrammSettings.GeraeteID = ComboBox_DeviceID.Text

        ProgrammSettings.ZweimalVersuchen = CheckBox_Ping.Checked
        ProgrammSettings.Handelskassenmodus = CheckBox_Handelskassenmodus.Checked
        ProgrammSettings.AlternativeNavigation = CheckBox_Navigation.Checked
        ProgrammSettings.TCPTimeout = ComboBox_timeout.SelectedIndex + 3
        KommunikationsHinweis = CheckBox_Kommunikationsstatusfenster.Checked
        SpeichereSettings()
        LadeSettings()

        ' block für Verbindungstest
        Dim http_Senden As String
        Dim http_Empfangen As String
        Dim startzeit, dauer As Integer
        lbl_status.Text = "verbinde zum Host ..." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "(PDA Sync auf der Kasse muss laufen)"
        lbl_status.BackColor = Color.White
        lbl_status.ForeColor = Color.Black
        lbl_status.Visible = True
        Me.Refresh()
        ' With the default ID the command reads "#TABLET01|CMD_CONNECTIONTEST|#".
        http_Senden = "#" & ProgrammSettings.GeraeteID & "|" & "CMD_CONNECTIONTEST" & "|#"
        Cursor.Current = Cursors.WaitCursor
        Me.Refresh()
        ' The form is disabled while TCPSenden blocks and is always enabled again right after it
        ' returns.
        Me.Enabled = False
        ' Masking with Integer.MaxValue clears the sign bit of TickCount, and the duration below
        ' is masked again so a wrap still gives a small positive number. A start of 2147483640 and
        ' an end of 5 give 13 ms.
        startzeit = System.Environment.TickCount And Integer.MaxValue
        http_Empfangen = TCPSenden(http_Senden)
        Cursor.Current = Cursors.Default
        Me.Enabled = True
        ' TCPSenden returns "COMFEHLER" when communication fails, and the text shown then comes
        ' from GlobalCommError. The battery check is skipped in this case.
        If http_Empfangen = "COMFEHLER" Then
            lbl_status.Text = GlobalCommError
            lbl_status.BackColor = Color.Red
            lbl_status.ForeColor = Color.Yellow
            btn_beenden.Enabled = True
        Else
            ' This call fills Empfangsdaten, which the lines after it read for IstOk and
            ' Fehlermeldung.
            EmpfangeneDatenAufteilen(http_Empfangen)
            If Empfangsdaten.IstOk = True Then
                dauer = ((System.Environment.TickCount And Integer.MaxValue) - startzeit) And Integer.MaxValue
                lbl_status.Text = "Verbindungsstatus: OK" & Chr(13) & Chr(10) & "Dauer: " & dauer.ToString & " ms"
                lbl_status.BackColor = Color.YellowGreen
                lbl_status.ForeColor = Color.Black
            Else
                lbl_status.Text = Empfangsdaten.Fehlermeldung
                lbl_status.BackColor = Color.Red
                lbl_status.ForeColor = Color.Yellow
            End If
            btn_beenden.Enabled = True
            PruefeBatteriestand()
        End If

     End Sub


    Private Sub ComboBox_DeviceID_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ComboBox_DeviceID.KeyUp
        ' Releasing any key in the device box selects the first list entry, replacing whatever was
        ' typed.
        ComboBox_DeviceID.SelectedIndex = 0
    End Sub

    Private Sub ComboBox_DeviceID_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_DeviceID.SelectedIndexChanged

    End Sub

    Private Sub CheckBox_Navigation_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_Navigation.CheckedChanged

    End Sub

    Private Sub CheckBox_Kommunikationsstatusfenster_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_Kommunikationsstatusfenster.CheckedChanged

    End Sub

    Private Sub txt_lizenzcode_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_lizenzcode.GotFocus
        ' An empty box is shown unmasked so the code can be typed in the clear. A box that already
        ' holds a code stays masked.
        If txt_lizenzcode.Text = "" Then
            txt_lizenzcode.PasswordChar = ""
        Else
            txt_lizenzcode.PasswordChar = "*"
        End If
    End Sub

    Private Sub txt_lizenzcode_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt_lizenzcode.KeyUp
        ' Deleting characters unmasks the code so the user can see what remains.
        If e.KeyCode = Keys.Back Or e.KeyCode = Keys.Delete Then
            txt_lizenzcode.PasswordChar = ""
        End If
    End Sub

    Private Sub txt_lizenzcode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_lizenzcode.LostFocus
        ' Leaving the box masks the code again and saves it straight away, independent of the test
        ' button.
        txt_lizenzcode.PasswordChar = "*"
        My.Settings.Lizenzcode = txt_lizenzcode.Text
        My.Settings.Save()
    End Sub

    Private Sub txt_lizenzcode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_lizenzcode.TextChanged

    End Sub

    Private Sub btn_Systemeinstellungen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Systemeinstellungen.Click

       AenderePowerStatus()


    End Sub
End Class
