''' <summary>
''' Drives the terminal's start screen. A numeric keypad builds a user code in
''' TextBox_Benutzerkennung, and btn_anmelden sends that code over TCP and writes the answer into
''' the shared PDABediener record. btn_Tischuebersicht then loads settings and master data one step
''' after another before it opens frm_Tischuebersicht. Login state is held both in PDABediener and
''' in the caption of btn_anmelden, which switches between "anmelden" and "abmelden".
''' ZeigeGlobaleInfos rebuilds the device, network and battery label and is called again after each
''' child dialog closes.
''' </summary>
Public Class frm_Hauptform
    Private Sub btn_beenden_Click(sender As Object, e As EventArgs) Handles btn_beenden.Click
        Close()
    End Sub

    ''' <summary>
    ''' Empties the whole code at once; there is no way to remove just the last digit.
    ''' </summary>
    Private Sub Button_del_Click(sender As Object, e As EventArgs) Handles Button_del.Click
        TextBox_Benutzerkennung.Text = ""
    End Sub

    ''' <summary>
    ''' Each keypad button appends its digit to the end, so pressing 1, 2, 3 gives "123". No length
    ''' limit is enforced here.
    ''' </summary>
    Private Sub Button_0_Click(sender As Object, e As EventArgs) Handles Button_0.Click
        TextBox_Benutzerkennung.Text = TextBox_Benutzerkennung.Text & "0"
    End Sub

    Private Sub Button_7_Click(sender As Object, e As EventArgs) Handles Button_7.Click
        TextBox_Benutzerkennung.Text = TextBox_Benutzerkennung.Text & "7"
    End Sub

    Private Sub Button_8_Click(sender As Object, e As EventArgs) Handles Button_8.Click
        TextBox_Benutzerkennung.Text = TextBox_Benutzerkennung.Text & "8"
    End Sub

    Private Sub Button_9_Click(sender As Object, e As EventArgs) Handles Button_9.Click
        TextBox_Benutzerkennung.Text = TextBox_Benutzerkennung.Text & "9"
    End Sub

    Private Sub Button_4_Click(sender As Object, e As EventArgs) Handles Button_4.Click
        TextBox_Benutzerkennung.Text = TextBox_Benutzerkennung.Text & "4"
    End Sub

    Private Sub Button_5_Click(sender As Object, e As EventArgs) Handles Button_5.Click
        TextBox_Benutzerkennung.Text = TextBox_Benutzerkennung.Text & "5"
    End Sub

    Private Sub Button_6_Click(sender As Object, e As EventArgs) Handles Button_6.Click
        TextBox_Benutzerkennung.Text = TextBox_Benutzerkennung.Text & "6"
    End Sub

    Private Sub Button_1_Click(sender As Object, e As EventArgs) Handles Button_1.Click
        TextBox_Benutzerkennung.Text = TextBox_Benutzerkennung.Text & "1"
    End Sub

    Private Sub Button_2_Click(sender As Object, e As EventArgs) Handles Button_2.Click
        TextBox_Benutzerkennung.Text = TextBox_Benutzerkennung.Text & "2"
    End Sub

    Private Sub Button_3_Click(sender As Object, e As EventArgs) Handles Button_3.Click
        TextBox_Benutzerkennung.Text = TextBox_Benutzerkennung.Text & "3"
    End Sub

    Private Sub frm_Hauptform_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lbl_Version.Text = "Release 22.07.2018 (Rev.004)"

        ' Only the start caption depends on trading-till mode. The loading sequence in
        ' btn_Tischuebersicht_Click is the same in both modes, and only some of its status texts
        ' differ.
        If ProgrammSettings.Handelskassenmodus = True Then
            btn_Tischuebersicht.Text = "Start"
        Else
            btn_Tischuebersicht.Text = "Start / Tischübersicht"
        End If

        ZeigeGlobaleInfos()
    End Sub
    ''' <summary>
    ''' Stores PruefeBatteriestand's result in BatterieStand and sets Demomodus from it, then writes
    ''' every line of lbl_GeraeteID from scratch, so it can be called again at any time to refresh
    ''' the label.
    ''' </summary>
    Sub ZeigeGlobaleInfos()

        'Batterieprüfung
        Dim Stunden As String

        BatterieStand = PruefeBatteriestand()

        ' A result of 101 turns on both demo flags and leaves out the battery line.
        If BatterieStand = 101 Then
            Demomodus = True
            GlobalDemomodus = True
            lbl_GeraeteID.Text = "GeräteID: " & ProgrammSettings.GeraeteID & vbCrLf & "HardwareID: " & DeviceHardwareID & vbCrLf & "Server IP: " & ProgrammSettings.Serveradresse & ":" & ProgrammSettings.Portnummer & vbCrLf & "Lokale IP: " & LokaleIP
        Else
            Demomodus = False

            Dim energieStatus As PowerStatus = SystemInformation.PowerStatus

            Dim Batterierestzeit As DateTime
            ' BatteryLifeRemaining is in seconds, and FromOADate expects days, so the value is
            ' multiplied by 1/86400. For example, 5400 s becomes 0.0625 days and is shown as
            ' "01:30".
            Batterierestzeit = DateTime.FromOADate(energieStatus.BatteryLifeRemaining * 1.1574074074074073E-05)

            Stunden = Batterierestzeit.ToString("HH:mm")

            lbl_GeraeteID.Text = "GeräteID: " & ProgrammSettings.GeraeteID & vbCrLf & "HardwareID: " & DeviceHardwareID & vbCrLf & "Server IP: " & ProgrammSettings.Serveradresse & ":" & ProgrammSettings.Portnummer & vbCrLf & "Lokale IP: " & LokaleIP & vbCrLf & String.Format("Akkustand: {0}%", BatterieStand) & "(" & Stunden & " verbleibend)"
        End If

        ' Demomodus is reset on every call, but GlobalDemomodus is only ever set here, never
        ' cleared. Once demo mode has been seen, the DEMO line keeps showing.
        If GlobalDemomodus Then
            lbl_GeraeteID.Text = lbl_GeraeteID.Text & vbCrLf & "DEMO - falsche Hardwareplattform"
        End If

    End Sub

    Private Sub btn_setup_Click(sender As Object, e As EventArgs) Handles btn_setup.Click
        frm_Setup.ShowDialog()

        ZeigeGlobaleInfos()
        btn_focus.Focus()
    End Sub

    Private Sub btn_anmelden_Click(sender As Object, e As EventArgs) Handles btn_anmelden.Click
        ' A caption of "abmelden" means someone is logged in, so this branch logs out. It clears
        ' the name and ID that btn_Tischuebersicht_Click checks and locks both follow-up buttons.
        If btn_anmelden.Text = "abmelden" Then
            btn_anmelden.Text = "anmelden"
            btn_anmelden.BackColor = Color.YellowGreen
            lbl_Benutzerkennungeingeben.Text = "Bitte Benutzerkennung eingeben:"
            TextBox_Benutzerkennung.Enabled = True
            TextBox_Benutzerkennung.Text = ""
            ' Removes the mask so a new code shows as digits while it is typed.
            TextBox_Benutzerkennung.PasswordChar = Nothing
            PDABediener.Name = ""
            PDABediener.Benutzer_ID = 0

            btn_Manager.Enabled = False
            btn_Tischuebersicht.Enabled = False
        Else
            ' The whole form is disabled while the login request blocks, so keypad presses cannot
            ' change the code during the request.
            Cursor.Current = Cursors.WaitCursor
            Refresh()

            'Sperre alle Controls
            Enabled = False

            Benutzeranmelden()

            ' Masking is switched on only after a login attempt, so a retry after a failure is
            ' typed with asterisks.
            TextBox_Benutzerkennung.PasswordChar = "*"

            Cursor.Current = Cursors.Default
            Enabled = True

            TextBox_Benutzerkennung.Text = ""

            ' A user without manager rights goes straight to the table overview. A manager stays
            ' here so btn_Manager can be used.
            If PDABediener.Name <> "" And PDABediener.ManagerRecht = False Then
                btn_Tischuebersicht_Click(sender, e)
            End If
        End If
        btn_focus.Focus()
    End Sub
    ''' <summary>
    ''' Sends the entered code to the server, decides the login from the reply and sets PDABediener
    ''' and the screen's captions and colours to match. An empty code returns at once and leaves
    ''' PDABediener untouched.
    ''' </summary>
    Sub Benutzeranmelden()
        Dim Resultat As String
        If TextBox_Benutzerkennung.Text = "" Then
            TextBox_Benutzerkennung.Focus()
            btn_anmelden.Text = "anmelden"
            Exit Sub
        End If
        'TCP WIFI Übertragung :
        lbl_Fehlermeldung.Visible = False

        ' With device ID 3 and code 1234 the message is "#3|CMD_USERLOGIN|VALUE=1234|#".
        Resultat = TCPSenden("#" & ProgrammSettings.GeraeteID & "|" & "CMD_USERLOGIN|" & "VALUE=" & TextBox_Benutzerkennung.Text & "|" & "#")

        'Prüfen ob eine TCP Communikation stattfinden konnte.
        If Resultat = "COMFEHLER" Then
            ' Returns before touching PDABediener or the captions, so the previous login state
            ' stays as it was.
            lbl_Fehlermeldung.Text = GlobalCommError
            lbl_Fehlermeldung.Visible = True
            lbl_Fehlermeldung.BackColor = Color.Red
            lbl_Fehlermeldung.ForeColor = Color.Yellow
            Exit Sub
        End If

        'Daten aufteilen und in Empfangsdatensatz eintragen
        EmpfangeneDatenAufteilen(Resultat)


        'Prüfen ob eine Fehlermeldung übertragen wurde und anzeigen		
        If Empfangsdaten.Fehlermeldung <> "" Then 'Fehlermeldung vom Midleware zeigen
            MessageBox.Show(Empfangsdaten.Fehlermeldung, "Demomodus", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End If

        ' USER = 0 in the reply means the code was rejected; any other value counts as accepted,
        ' and the user data is read from DATA.
        If Empfangsdaten.USER = 0 Then  'Anmeldung war nicht erfolgreich!
            lbl_Fehlermeldung.Text = "Anmeldecode zurückgewiesen"
            lbl_Fehlermeldung.Visible = True
            lbl_Fehlermeldung.BackColor = Color.Red
            lbl_Fehlermeldung.ForeColor = Color.Yellow
            PDABediener.Name = ""
            PDABediener.Benutzer_ID = 0
        Else
            ' Benutzerinfos in Struktur schreiben
            HoleBedienerInfosAusXMLDaten(Empfangsdaten.DATA)

            lbl_Fehlermeldung.Visible = False
            ' A user who is accepted but blocked is treated like a rejected one: clearing Name
            ' below makes the method end in the logged-out state.
            If PDABediener.gesperrt Then
                lbl_Fehlermeldung.Text = "Benutzer gesperrt"
                lbl_Fehlermeldung.Visible = True
                lbl_Fehlermeldung.BackColor = Color.Red
                lbl_Fehlermeldung.ForeColor = Color.Yellow

                PDABediener.Name = ""
                PDABediener.Benutzer_ID = 0
            End If
        End If

        If PDABediener.Name <> "" Then
            lbl_Benutzerkennungeingeben.Text = PDABediener.Name
        Else
            lbl_Benutzerkennungeingeben.Text = "Bitte Benutzerkennung eingeben:"
        End If

        ' Success is judged only by a non-empty Name, which both the rejection and blocked paths
        ' clear.
        If PDABediener.Name <> "" Then
            btn_anmelden.Text = "abmelden"
            TextBox_Benutzerkennung.Enabled = False
            btn_anmelden.BackColor = Color.MintCream
            btn_Tischuebersicht.Enabled = True
            If PDABediener.ManagerRecht = True Then btn_Manager.Enabled = True Else btn_Manager.Enabled = False

            'Status zurück setzen
            lbl_Fehlermeldung.Text = "Verbindungsstatus: OK"
            lbl_Fehlermeldung.BackColor = Color.YellowGreen
            lbl_Fehlermeldung.ForeColor = Color.Black
            lbl_Fehlermeldung.Visible = True
        Else
            'Übersicht sperren
            btn_Tischuebersicht.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Loads settings, tables, touch levels, touch keys, articles, price levels and payment types
    ''' in this order. It stops at the first step that fails and reports it through Errorhandler.
    ''' Only when all steps succeed is the overview dialog opened.
    ''' </summary>
    Private Sub btn_Tischuebersicht_Click(sender As Object, e As EventArgs) Handles btn_Tischuebersicht.Click
        frm_buchen.Width = 720
        frm_buchen.Height = 1280

        PruefeBatteriestand()
        ' The step increments 1+1+1+1+3+1+1 add up to 9, so the bar ends exactly at its maximum of
        ' 10. Adding a step without changing these numbers would push Value past Maximum and
        ' throw.
        ProgressBar1.Value = 1
        ProgressBar1.Maximum = 10
        ProgressBar1.Visible = True

        Global_Width = Width
        Global_Height = Height

        Dim Resultat As String
        ' Both a missing ID and a blocked user stop here before any network traffic.
        If PDABediener.Benutzer_ID = 0 Or PDABediener.gesperrt = True Then
            MessageBox.Show("Sie müssen sich zuerst anmelden!", "Anmeldung erforderlich", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            ZeigeGlobaleInfos()
            Exit Sub
        End If

        'Sperre alle Controls
        Enabled = False
        Cursor.Current = Cursors.WaitCursor
        btn_Tischuebersicht.Text = "lade Settings ..."
        Refresh()

        'Settings laden
        Resultat = LadeSettingsTCP()
        ' Each loader returns "" on success. Anything else jumps to the error path, which shows
        ' that text.
        If Resultat <> "" Then GoTo Errorhandler
        ProgressBar1.Value += 1

        'Wenn keine Berechtigung, Fehler anzeigen
        If NichtZugelassen Then
            ' In this case Resultat is "", so the error text travels in GlobalCommError, and the
            ' fallback at Errorhandler shows it.
            GlobalCommError = "Terminal abgewiesen!"
            GoTo Errorhandler
        End If

        If ProgrammSettings.Handelskassenmodus = True Then
            btn_Tischuebersicht.Text = "lade Buchungen ..."
        Else
            btn_Tischuebersicht.Text = "lade Tische ..."
        End If
        Refresh()

        'Tische laden
        Resultat = LadeAlleTischeTCP()
        If Resultat <> "" Then GoTo Errorhandler
        ProgressBar1.Value += 1


        btn_Tischuebersicht.Text = "lade Ebenen ..."
        Refresh()

        'Touchebene laden
        Resultat = LoadTouchEbenenTCP()
        If Resultat <> "" Then GoTo Errorhandler

        ProgressBar1.Value += 1


        btn_Tischuebersicht.Text = "lade Touch ..."
        Refresh()

        'Touchtasten laden
        Resultat = LoadTouchTastenTCP()
        If Resultat <> "" Then GoTo Errorhandler
        ProgressBar1.Value += 1

        btn_Tischuebersicht.Text = "lade Artikel ..."
        Refresh()

        'Artikel laden
        Resultat = LoadArtikelTCP()
        If Resultat <> "" Then GoTo Errorhandler
        ' The article step counts as three units of progress.
        ProgressBar1.Value += 3

        btn_Tischuebersicht.Text = "lade Preisebenen ..."
        Refresh()

        'Preisebenen laden
        Resultat = LoadPreisebenenTCP()
        If Resultat <> "" Then GoTo Errorhandler
        ProgressBar1.Value += 1

        btn_Tischuebersicht.Text = "lade Zahlarten ..."
        Refresh()

        'Zahlarten laden
        Resultat = LoadZahlartenTCP()
        If Resultat <> "" Then GoTo Errorhandler
        ProgressBar1.Value += 1

        'Sperre entfernen
        Enabled = True
        Cursor.Current = Cursors.Default
        btn_Tischuebersicht.Text = "Start / Tischübersicht"
        ' ShowDialog blocks until the overview closes; the cleanup below runs only after that.
        frm_Tischuebersicht.ShowDialog()
        ProgressBar1.Visible = False
        lbl_Fehlermeldung.BackColor = Color.YellowGreen
        lbl_Fehlermeldung.ForeColor = Color.Black
        lbl_Fehlermeldung.Visible = False
        ZeigeGlobaleInfos()
        Exit Sub

Errorhandler:

        'Sperre entfernen
        Enabled = True
        Cursor.Current = Cursors.Default
        btn_Tischuebersicht.Text = "Start / Tischübersicht"

        ' Shows the loader's own error text if there is one, otherwise the shared communication
        ' error.
        lbl_Fehlermeldung.Text = If(Resultat <> "", Resultat, GlobalCommError)
        lbl_Fehlermeldung.Visible = True
        lbl_Fehlermeldung.BackColor = Color.Red
        lbl_Fehlermeldung.ForeColor = Color.Yellow
        ProgressBar1.Visible = False
        ZeigeGlobaleInfos()
        btn_focus.Focus()
        Exit Sub

    End Sub

    Private Sub btn_Manager_Click(sender As Object, e As EventArgs) Handles btn_Manager.Click
        frm_Manager.ShowDialog()

        ZeigeGlobaleInfos()
        btn_focus.Focus()
    End Sub

    Private Sub lbl_GeraeteID_Click(sender As Object, e As EventArgs) Handles lbl_GeraeteID.Click
        ZeigeGlobaleInfos()
    End Sub

    ''' <summary>
    ''' Every text change moves focus to btn_focus, so the text box does not keep focus while the
    ''' keypad is used.
    ''' </summary>
    Private Sub TextBox_Benutzerkennung_TextChanged(sender As Object, e As EventArgs) Handles TextBox_Benutzerkennung.TextChanged
        btn_focus.Focus()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ZeigeGlobaleInfos()
    End Sub
End Class
