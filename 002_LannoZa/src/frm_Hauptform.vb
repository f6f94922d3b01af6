''' <summary>
''' Main start screen of the handheld client: it loads settings, can test the server link, lets an
''' operator log in with a code, and then pulls all master data from the server before opening the
''' table overview. Every server exchange goes through TCPSenden with a "#device|COMMAND|...|#"
''' string; a reply of "COMFEHLER" means the exchange failed, otherwise EmpfangeneDatenAufteilen
''' fills the shared Empfangsdaten. The logged-in operator lives in the shared PDABediener, and an
''' empty Name is what the form treats as logged out. That state drives the login button caption and
''' which buttons are enabled. Setup and manager dialogs are modal, and after they close
''' ZeigeGlobaleInfos refreshes the device, server and battery label.
''' </summary>
Public Class frm_Hauptform
    Private Sub btn_setup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_setup.Click
        ' ShowDialog blocks until setup closes, so the label below reads the settings as setup
        ' left them.
        frm_Setup.ShowDialog()
        lbl_GeraeteID.Text = "GeräteID: " & ProgrammSettings.GeraeteID & vbNewLine & _
                             "HardwareID: " & DeviceHardwareID & vbNewLine & _
                             "Server: " & ProgrammSettings.Serveradresse & vbNewLine & _
                             "Local IP: " & LokaleIP & vbNewLine & _
                             "Port: " & ProgrammSettings.Portnummer.ToString
        ' Rewrites lbl_GeraeteID again in its own layout, adding the battery level, so this is the
        ' text the user ends up seeing.
        ZeigeGlobaleInfos()
    End Sub

    Private Sub btn_beenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_beenden.Click
        Close()
    End Sub

    Private Sub frm_Hauptform_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Settings must be loaded first, because the caption choice, auto-connect and device ID
        ' below all read ProgrammSettings.
        LadeSettings()
        If Now.Year < 2017 Then
            lbl_Copyright.Text = Chr(169) & "2017 torlevia.at Software"
        Else
            lbl_Copyright.Text = Chr(169) & Now.Year.ToString & " torlevia.at Software"
        End If
        lbl_Version.Text = "Release 22.07.2018 (Rev.004)"
        If ProgrammSettings.Handelskassenmodus Then
            btn_Tischuebersicht.Text = "Start"
        Else
            btn_Tischuebersicht.Text = "Start / Tischübersicht"
        End If

        ZeigeGlobaleInfos()
        ' Optional connection test at startup: sends "#<GeraeteID>|CMD_CONNECTIONTEST|#", e.g.
        ' "#7|CMD_CONNECTIONTEST|#" for device ID 7, and colours the status label green or red
        ' from the reply.
        If ProgrammSettings.VerbindeAutomatisch Then
            Dim myStringSend As String
            Dim myStringReceive As String
            myStringSend = "#" & ProgrammSettings.GeraeteID & "|" & "CMD_CONNECTIONTEST|" & "#"
            ' The form is disabled and shows a wait cursor while TCPSenden blocks, so no button
            ' can start a second exchange.
            Cursor.Current = Cursors.WaitCursor : Me.Refresh()
            Me.Enabled = False
            myStringReceive = TCPSenden(myStringSend)
            Cursor.Current = Cursors.Default : Me.Enabled = True
            If myStringReceive = "COMFEHLER" Then
                lbl_Fehlermeldung.Text = GlobalCommError
                lbl_Fehlermeldung.BackColor = Color.Red
                lbl_Fehlermeldung.ForeColor = Color.Yellow
                lbl_Fehlermeldung.Visible = True
                ' Leaving here on a transport failure also skips the system clock check further
                ' down.
                Exit Sub
            Else
                EmpfangeneDatenAufteilen(myStringReceive)
                ' A reply that arrived but does not parse as OK is shown with the same red message
                ' as a transport failure.
                If Empfangsdaten.IstOk Then
                    lbl_Fehlermeldung.Text = "Verbindungsstatus: OK"
                    lbl_Fehlermeldung.BackColor = Color.YellowGreen
                    lbl_Fehlermeldung.ForeColor = Color.Black
                    lbl_Fehlermeldung.Visible = True
                Else
                    lbl_Fehlermeldung.Text = GlobalCommError
                    lbl_Fehlermeldung.BackColor = Color.Red
                    lbl_Fehlermeldung.ForeColor = Color.Yellow
                    lbl_Fehlermeldung.Visible = True
                End If
            End If
        End If
        Dim myResult As MsgBoxResult
        If Now.Year < 2017 Then
            myResult = MessageBox.Show("Bitte Datum und Uhrzeit einstellen!" & vbNewLine & vbNewLine & _
                            "Soll die Uhrzeit von der Kasse geladen werden?", "Falsche Systemzeit", MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            If myResult = vbYes Then
                StelleAtomZeit()
            End If
        End If
    End Sub

    Private Sub frm_Hauptform_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Runs on every repaint, so the controls are rescaled to FensterBreite by FensterHoehe
        ' whenever the form is drawn.
        ResizeControls(Me, FensterBreite, FensterHoehe)
    End Sub

    Private Sub TextBox_Benutzerkennung_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_Benutzerkennung.GotFocus
        ' Focusing the field unmasks it and wipes any earlier entry, so a login code always starts
        ' empty; InputPanel1 shows the on-screen keyboard only while the field has focus.
        TextBox_Benutzerkennung.PasswordChar = ""
        TextBox_Benutzerkennung.Text = ""
        InputPanel1.Enabled = True
    End Sub

    Private Sub TextBox_Benutzerkennung_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox_Benutzerkennung.KeyUp
        ' Enter logs in directly through Benutzeranmelden, without the wait cursor, the "*"
        ' masking or the automatic jump to the table overview that the button path adds.
        If e.KeyCode = Keys.Enter Then Benutzeranmelden()

    End Sub

    Private Sub TextBox_Benutzerkennung_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_Benutzerkennung.LostFocus
        InputPanel1.Enabled = False
    End Sub

    Private Sub btn_anmelden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_anmelden.Click

        ' The button caption doubles as the login state: "abmelden" means someone is logged in, so
        ' this branch logs out.
        If btn_anmelden.Text = "abmelden" Then
            btn_anmelden.Text = "anmelden"
            btn_anmelden.BackColor = Color.YellowGreen
            lbl_Benutzerkennungeingeben.Text = "Bitte Benutzerkennung eingeben:"
            lbl_Benutzerkennungeingeben.Font = New Font("Verdana", 10, FontStyle.Regular)
            TextBox_Benutzerkennung.Enabled = True
            TextBox_Benutzerkennung.Text = ""
            TextBox_Benutzerkennung.PasswordChar = ""
            ' Clearing Name and Benutzer_ID is what makes the rest of the form treat the device as
            ' logged out; btn_Tischuebersicht_Click checks Benutzer_ID = 0.
            PDABediener.Name = "" : PDABediener.Benutzer_ID = 0
            btn_Manager.Enabled = False
            btn_Tischuebersicht.Enabled = False
        Else
            Cursor.Current = Cursors.WaitCursor : Me.Refresh()
            Me.Enabled = False
            Benutzeranmelden()
            ' After the attempt the field is masked, so the code is not left readable once login
            ' returns.
            TextBox_Benutzerkennung.PasswordChar = "*"
            Cursor.Current = Cursors.Default : Me.Enabled = True
            ' A successful login without manager rights goes straight to loading data and the
            ' table overview; managers stay here to choose btn_Manager instead.
            If (PDABediener.Name <> "") And (PDABediener.ManagerRecht = False) Then
                btn_Tischuebersicht_Click(sender, e)
            End If
        End If

        ZeigeGlobaleInfos()
    End Sub

    ''' <summary>
    ''' Sends the entered code to the server and sets PDABediener and the form's buttons from the
    ''' answer. On success it switches the button to "abmelden"; on rejection, a locked user or an
    ''' empty field, the tables button stays disabled or the field regains focus.
    ''' </summary>
    Sub Benutzeranmelden()
        Dim myStringSend As String
        Dim myStringReceive As String
        If TextBox_Benutzerkennung.Text = "" Then
            ' Focusing the empty field also runs the GotFocus handler, which clears it and opens
            ' the on-screen keyboard.
            TextBox_Benutzerkennung.Focus()
            btn_anmelden.Text = "anmelden"
        Else
            lbl_Fehlermeldung.Visible = False
            ' Example: device ID "7" and code "1234" give "#7|CMD_USERLOGIN|VALUE=1234|#".
            myStringSend = "#" & ProgrammSettings.GeraeteID & "|" & "CMD_USERLOGIN|VALUE=" & TextBox_Benutzerkennung.Text & "|#"
            myStringReceive = TCPSenden(myStringSend)
            If myStringReceive = "COMFEHLER" Then
                lbl_Fehlermeldung.Text = GlobalCommError
                lbl_Fehlermeldung.Visible = True
                lbl_Fehlermeldung.BackColor = Color.Red
                lbl_Fehlermeldung.ForeColor = Color.Yellow
                Exit Sub
            Else
                EmpfangeneDatenAufteilen(myStringReceive)
            End If
            ' A message in the reply is shown but does not stop the login; processing continues
            ' with the USER value below.
            If Empfangsdaten.Fehlermeldung <> "" Then
                MessageBox.Show(Empfangsdaten.Fehlermeldung, _
                                        "Demomodus", _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Exclamation, _
                                        MessageBoxDefaultButton.Button1)
            End If
            ' USER = 0 in the reply means the code was rejected, and any earlier operator data is
            ' cleared.
            If Empfangsdaten.USER = 0 Then
                ' Benutzerkennung falsch
                lbl_Fehlermeldung.Text = "Anmeldecode zurückgewiesen"
                lbl_Fehlermeldung.Visible = True
                lbl_Fehlermeldung.BackColor = Color.Red
                lbl_Fehlermeldung.ForeColor = Color.Yellow
                PDABediener.Name = "" : PDABediener.Benutzer_ID = 0
            Else
                ' Fills PDABediener from the XML in the reply; the locked flag is only known after
                ' this call, which is why the check comes next.
                HoleBedienerInfosAusXMLDaten(Empfangsdaten.DATA)
                lbl_Fehlermeldung.Visible = False
                If PDABediener.gesperrt Then
                    ' Benutzerkennung gesperrt
                    lbl_Fehlermeldung.Text = "Benutzer gesperrt"
                    lbl_Fehlermeldung.Visible = True
                    lbl_Fehlermeldung.BackColor = Color.Red
                    lbl_Fehlermeldung.ForeColor = Color.Yellow
                    PDABediener.Name = "" : PDABediener.Benutzer_ID = 0
                End If
            End If
            ' An empty Name here covers every failure case above, so the label is blanked and the
            ' branch below keeps the tables button disabled.
            lbl_Benutzerkennungeingeben.Text = PDABediener.Name

            If PDABediener.Name <> "" Then
                lbl_Benutzerkennungeingeben.Font = New Font("Verdana", 12, FontStyle.Bold)
                btn_anmelden.Text = "abmelden"
                TextBox_Benutzerkennung.Enabled = False
                btn_anmelden.BackColor = Color.MintCream
                btn_Tischuebersicht.Enabled = True
                ' The manager button follows the rights of the operator who just logged in,
                ' replacing whatever the previous operator had.
                If PDABediener.ManagerRecht Then
                    btn_Manager.Enabled = True
                Else
                    btn_Manager.Enabled = False
                End If
                lbl_Fehlermeldung.Text = "Verbindungsstatus: OK"
                lbl_Fehlermeldung.BackColor = Color.YellowGreen
                lbl_Fehlermeldung.ForeColor = Color.Black
                lbl_Fehlermeldung.Visible = True
            Else
                btn_Tischuebersicht.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads settings, tables, touch layers, touch keys, articles, price levels and payment types
    ''' from the server in that fixed order, then opens the table overview modally. Each loader
    ''' returns an empty string on success, and any other result jumps to myGotoAusstieg without
    ''' running the later loaders.
    ''' </summary>
    Private Sub btn_Tischuebersicht_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Tischuebersicht.Click
        PruefeBatteriestand()
        Demomodus = False
        ' The steps below add 1+1+1+1+3+1+1 = 9 to the start value of 1, so after the last loader
        ' the bar reaches exactly its maximum of 10.
        ProgressBar1.Value = 1
        ProgressBar1.Maximum = 10
        ProgressBar1.Visible = True
        ' The form size is stored in shared globals before any dialog opens from here.
        Global_Width = Me.Width : Global_Height = Me.Height
        ' Only an operator with a non-zero ID who is not locked may load data.
        If (PDABediener.Benutzer_ID = 0) Or (PDABediener.gesperrt = True) Then
            MessageBox.Show("Sie müssen sich zuerst anmelden!", _
                            "Anmeldung erforderlich", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation, _
                            MessageBoxDefaultButton.Button1)
        Else
            Dim myerror As String
            Me.Enabled = False
            Cursor.Current = Cursors.WaitCursor : btn_Tischuebersicht.Text = "lade Settings ..." : Me.Refresh()
            myerror = LadeSettingsTCP()
            If myerror <> "" Then
                GoTo myGotoAusstieg
            Else
                ProgressBar1.Value += 1
                ' Even when settings load without error, NichtZugelassen (set elsewhere) stops the
                ' sequence and sets the text that the exit block shows.
                If NichtZugelassen Then
                    GlobalCommError = "Terminal abgewiesen!" : GoTo myGotoAusstieg
                Else
                    If ProgrammSettings.Handelskassenmodus Then
                        btn_Tischuebersicht.Text = "lade Buchungen ..."
                    Else
                        btn_Tischuebersicht.Text = "lade Tische ..."
                    End If

                    Me.Refresh()

                    myerror = LadeAlleTischeTCP()
                    If myerror <> "" Then
                        GoTo myGotoAusstieg
                    Else
                        ProgressBar1.Value += 1
                        ' Tables are still loaded when over the limit; only a warning is shown.
                        ' Example: MaxTischAnzahlLoaded = 501 shows "Zu viele Tische (500)".
                        If MaxTischAnzahlLoaded > 500 Then
                            lbl_Fehlermeldung.Top = 118
                            lbl_Fehlermeldung.Text = "Zu viele Tische (" & (MaxTischAnzahlLoaded - 1).ToString & ")"
                            lbl_Fehlermeldung.Visible = True
                            lbl_Fehlermeldung.BackColor = Color.Red
                            lbl_Fehlermeldung.ForeColor = Color.Yellow
                        End If

                        btn_Tischuebersicht.Text = "lade Ebenen ..." : Me.Refresh()

                        myerror = LoadTouchEbenenTCP()
                        If myerror <> "" Then
                            GoTo myGotoAusstieg
                        Else
                            ProgressBar1.Value += 1
                            btn_Tischuebersicht.Text = "lade Touch ..." : Me.Refresh()
                            myerror = LoadTouchTastenTCP()
                            If myerror <> "" Then
                                GoTo myGotoAusstieg
                            Else
                                ProgressBar1.Value += 1
                                btn_Tischuebersicht.Text = "lade Artikel ..." : Me.Refresh()
                                myerror = LoadArtikelTCP()
                                If myerror <> "" Then
                                    GoTo myGotoAusstieg
                                Else
                                    ' The article step counts for three of the ten progress units.
                                    ProgressBar1.Value += 3
                                    btn_Tischuebersicht.Text = "lade Preisebenen ..." : Me.Refresh()
                                    myerror = LoadPreisebenenTCP()
                                    If myerror <> "" Then
                                        GoTo myGotoAusstieg
                                    Else
                                        ProgressBar1.Value += 1
                                        btn_Tischuebersicht.Text = "lade Zahlarten ..." : Me.Refresh()
                                        myerror = LoadZahlartenTCP()
                                        If myerror <> "" Then
                                            GoTo myGotoAusstieg
                                        Else
                                            ProgressBar1.Value += 1
                                            Me.Enabled = True
                                            Cursor.Current = Cursors.Default
                                            btn_Tischuebersicht.Text = "Start / Tischübersicht"
                                            ' Blocks until the table overview closes; the lines
                                            ' after it reset the progress bar and status label for
                                            ' the next start.
                                            frm_Tischuebersicht.ShowDialog()

                                            ProgressBar1.Visible = False
                                            lbl_Fehlermeldung.BackColor = Color.YellowGreen
                                            lbl_Fehlermeldung.ForeColor = Color.Black
                                            lbl_Fehlermeldung.Visible = False
                                            Exit Sub
                                        End If
' Common exit for every failed step: restores the form and cursor, moves the status label and
' shows GlobalCommError, not the string the loader returned.
myGotoAusstieg:
                                        Me.Enabled = True
                                        lbl_Fehlermeldung.Top = 185
                                        Cursor.Current = Cursors.Default
                                        btn_Tischuebersicht.Text = "Start / Tischübersicht"
                                        lbl_Fehlermeldung.Text = GlobalCommError
                                        lbl_Fehlermeldung.Visible = True
                                        lbl_Fehlermeldung.BackColor = Color.Red
                                        lbl_Fehlermeldung.ForeColor = Color.Yellow
                                        ProgressBar1.Visible = False
                                    End If

                                End If
                            End If
                        End If
                    End If
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Has no body; typing in the field triggers nothing here.
    ''' </summary>
    Private Sub TextBox_Benutzerkennung_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_Benutzerkennung.TextChanged

    End Sub

    ''' <summary>
    ''' The manager dialog is modal; once it closes, the info label is rebuilt in case settings
    ''' changed.
    ''' </summary>
    Private Sub btn_Manager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Manager.Click
        Global_Width = Me.Width : Global_Height = Me.Height
        frm_manager.ShowDialog()
        ZeigeGlobaleInfos()
    End Sub

    ''' <summary>
    ''' Rebuilds the device info label with device and hardware ID, server address and port, local
    ''' IP and battery level, and writes the level into the shared BatterieStand.
    ''' </summary>
    Sub ZeigeGlobaleInfos()
        Dim myBatteryStatus As New SYSTEM_POWER_STATUS_EX
        ' Stays at 100 when the power status call does not return 1, so a failed query shows a
        ' full battery rather than an error.
        BatterieStand = 100
        If GetSystemPowerStatusEx(myBatteryStatus, False) = 1 Then
            BatterieStand = myBatteryStatus.BatteryLifePercent
        End If
        lbl_GeraeteID.Text = "GeräteID: " & ProgrammSettings.GeraeteID & vbNewLine & _
                                     "HardwareID: " & DeviceHardwareID & vbNewLine & _
                                     "Server IP: " & ProgrammSettings.Serveradresse & ":" & ProgrammSettings.Portnummer.ToString & _
                                     vbNewLine & "Lokale IP: " & LokaleIP & vbNewLine & _
                                     String.Format("Akkustand: {0}%", BatterieStand)
    End Sub

    ''' <summary>
    ''' This and the ParentChanged handlers below have no body and do nothing when their events
    ''' fire.
    ''' </summary>
    Private Sub frm_Hauptform_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ParentChanged

    End Sub

    Private Sub lbl_Version_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbl_Version.ParentChanged

    End Sub

    Private Sub lbl_GeraeteID_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbl_GeraeteID.ParentChanged

    End Sub

    Private Sub lbl_Copyright_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbl_Copyright.ParentChanged

    End Sub
End Class
