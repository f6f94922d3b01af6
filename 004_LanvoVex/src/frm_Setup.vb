''' <summary>
''' A settings dialog that loads the stored program settings into its controls, lets the user change
''' them, and on a test writes them back, saves them and reloads them. It then sends a connection
''' test command to the host and shows either the elapsed time or an error. Load fills the controls
''' from ProgrammSettings and KommunikationsHinweis, and btn_Test_Click copies them back the same
''' way. The timeout list and TCPTimeout are linked by an offset of 3 in both directions.
''' </summary>
Public Class frm_Setup
  Private Sub PictureBox_XX_Click(sender As System.Object, e As System.EventArgs) Handles PictureBox_XX.Click

  End Sub

  Private Sub frm_Setup_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
  End Sub

  Private Sub frm_Setup_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    lbl_Copyright.Text = Chr(169) & Now.Year.ToString & " torlevia.at Software"
    lbl_Version.Text = "Release 08.05.2020 (Rev.004)"
    lbl_status.Text = ""
    ComboBox_DeviceID.Text = ProgrammSettings.GeraeteID
    TextBox_Portnummer.Text = ProgrammSettings.Portnummer.ToString
    TextBox_Servername.Text = ProgrammSettings.Serveradresse
    CheckBox_Ping.Checked = ProgrammSettings.ZweimalVersuchen
    CheckBox_Handelskassenmodus.Checked = ProgrammSettings.Handelskassenmodus
    CheckBox_Navigation.Checked = ProgrammSettings.AlternativeNavigation
    ' The list index is the timeout minus 3, so a stored TCPTimeout of 7 selects index 4, and
    ' btn_Test_Click adds the 3 back.
    ComboBox_timeout.SelectedIndex = ProgrammSettings.TCPTimeout - 3
    CheckBox_Kommunikationsstatusfenster.Checked = KommunikationsHinweis

  End Sub

  Private Sub btn_beenden_Click(sender As System.Object, e As System.EventArgs) Handles btn_beenden.Click
    Close()
  End Sub

  Private Sub ComboBox_timeout_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ComboBox_timeout.KeyUp
    ' Any key typed into the list is undone by restoring the index of the stored timeout, so only
    ' a pick from the list changes it.
    ComboBox_timeout.SelectedIndex = ProgrammSettings.TCPTimeout - 3
  End Sub

  Private Sub ComboBox_timeout_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox_timeout.SelectedIndexChanged
    ' Indices below 3 are raised to 3, so the lowest timeout that can be saved is 3 + 3 = 6.
    If ComboBox_timeout.SelectedIndex < 3 Then ComboBox_timeout.SelectedIndex = 3
  End Sub

  Private Sub btn_Test_Click(sender As System.Object, e As System.EventArgs) Handles btn_Test.Click
    Dim anfangsZeit As Integer
    Dim dauer As Integer
    Dim kommando As String
    Dim antwort As String

    ' Closing stays blocked until the test ends, and both the error exit and the normal end turn
    ' it back on.
    btn_beenden.Enabled = False
    ProgrammSettings.Serveradresse = TextBox_Servername.Text
    ' A port that is not a number is replaced by the stored one before it is used.
    If Not Integer.TryParse(TextBox_Portnummer.Text, Nothing) Then TextBox_Portnummer.Text = ProgrammSettings.Portnummer.ToString
    ProgrammSettings.Portnummer = TextBox_Portnummer.Text
    ' A device ID of any length other than 8 characters is replaced with "TABLET01" before it is
    ' stored.
    If ComboBox_DeviceID.Text.Length <> 8 Then ComboBox_DeviceID.Text = "TABLET01"
    ProgrammSettings.GeraeteID = ComboBox_DeviceID.Text
    ProgrammSettings.ZweimalVersuchen = CheckBox_Ping.Checked
    ProgrammSettings.Handelskassenmodus = CheckBox_Handelskassenmodus.Checked
    ProgrammSettings.AlternativeNavigation = CheckBox_Navigation.Checked
    ProgrammSettings.TCPTimeout = ComboBox_timeout.SelectedIndex + 3

    KommunikationsHinweis = CheckBox_Kommunikationsstatusfenster.Checked

    ' The settings are saved and then loaded again before the test, so the connection uses the
    ' values as read back from storage.
    SpeichereSettings()

    LadeSettings()

    lbl_status.Text = "verbinde zum Host ..." & vbCrLf & vbCrLf & "(PDA Sync auf der Kasse muss laufen)"
    lbl_status.BackColor = Color.White
    lbl_status.ForeColor = Color.Black
    lbl_status.Visible = True
    me.Refresh

    kommando = "#" & ProgrammSettings.GeraeteID & "|CMD_CONNECTIONTEST|#"

    Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
    me.Refresh
    ' The form is disabled while TCPSenden waits, so no input reaches it during the request.
    me.Enabled = false
    ' Masking with Int32.MaxValue clears the sign bit, so the start value is never negative.
    anfangsZeit = Environment.TickCount And Int32.MaxValue
    antwort = TCPSenden(kommando)
    Cursor.Current = System.Windows.Forms.Cursors.Default
    Me.Enabled = true

    ' "COMFEHLER" marks a transport failure, so the reply is not parsed and the shared error text
    ' is shown instead.
    If antwort = "COMFEHLER" Then
      lbl_status.Text = mdl_Hauptmodul.GlobalCommError
      lbl_status.BackColor = Color.Red
      lbl_status.ForeColor = Color.Yellow
      btn_beenden.Enabled = True
      exit sub
    End If

    EmpfangeneDatenAufteilen(antwort)

    If Empfangsdaten.IstOk Then
      ' The elapsed time covers sending, waiting and parsing, so a start of 1000 and an end of
      ' 1250 give 250 ms.
      dauer = (Environment.TickCount And Int32.MaxValue) - anfangsZeit

      lbl_status.Text = "Verbindungsstatus: OK" & vbCrLf & "Dauer: " & dauer.ToString &  " ms"
      lbl_status.BackColor = Color.YellowGreen
      lbl_status.ForeColor = Color.Black
    Else
      lbl_status.Text = Empfangsdaten.Fehlermeldung
      lbl_status.BackColor = Color.Red
      lbl_status.ForeColor = Color.Yellow
    End If
    btn_beenden.Enabled = True
    PruefeBatteriestand
  End Sub

  Private Sub PictureBox_Keyboard_Click(sender As Object, e As System.EventArgs) Handles PictureBox_Keyboard.Click
    ZeigeOnScreenTastatur()
  End Sub

  Private Sub ComboBox_DeviceID_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ComboBox_DeviceID.KeyUp
    ' Typing into the device list snaps the selection back to the first entry.
    ComboBox_DeviceID.SelectedIndex = 0
  End Sub

  Private Sub ComboBox_DeviceID_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox_DeviceID.SelectedIndexChanged

  End Sub

  Private Sub CheckBox_Navigation_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox_Navigation.CheckedChanged
 
  End Sub

  Private Sub CheckBox_Kommunikationsstatusfenster_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_Kommunikationsstatusfenster.CheckedChanged
  End Sub
End Class
