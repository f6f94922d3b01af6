''' <summary>
''' Login screen of the handheld: digit buttons build an operator code, and one button logs in or
''' out depending on its caption. Login sends the code to the till with TCPSenden and, when it is
''' accepted and the operator is not locked, enables the table overview and, with manager rights,
''' the manager form. Before the overview opens, settings, tables, touch keys, articles, price
''' levels and payment types are reloaded; the overview then runs modally and is followed by a
''' logout.
''' </summary>
Public Class frm_Hauptform

    Private Sub frm_Hauptform_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lbl_Version.Text = "Release 08.05.2020 (Rev.004)"
        ' Settings are loaded first, since ZeigeGlobaleInfos shows device ID, server and port from
        ' ProgrammSettings.
        LadeSettings()
        DeviceHardwareID = ErmittleDeviceHardwareID()
        ZeigeGlobaleInfos()
    End Sub

    Sub ZeigeGlobaleInfos()
        ''Batterieprüfung: 101 = kein Akku
        BatterieStand = PruefeBatteriestand()
        lbl_GeraeteID.Text = "GeräteID: " & ProgrammSettings.GeraeteID & vbCrLf & "HardwareID: " & DeviceHardwareID & vbCrLf & "Server IP: " & ProgrammSettings.Serveradresse & ":" & ProgrammSettings.Portnummer
        ' The battery line is added only when a battery reports a level.
        If BatterieStand <> 101 Then lbl_GeraeteID.Text += vbCrLf & String.Format("Akkustand: {0}%", BatterieStand)
    End Sub

    Private Sub Button_Ziffer_Click(sender As Object, e As EventArgs) Handles Button_0.Click, Button_1.Click, Button_2.Click, Button_3.Click, Button_4.Click, Button_5.Click, Button_6.Click, Button_7.Click, Button_8.Click, Button_9.Click
        ' Appends the caption of the pressed digit; the code has no length limit here.
        TextBox_Benutzerkennung.Text = TextBox_Benutzerkennung.Text & CType(sender, Button).Text
    End Sub

    Private Sub Button_del_Click(sender As Object, e As EventArgs) Handles Button_del.Click
        TextBox_Benutzerkennung.Text = ""
    End Sub

    Private Sub ZeigeFehler(ByVal Text As String)
        lbl_Fehlermeldung.Text = Text
        lbl_Fehlermeldung.BackColor = Color.Red
        lbl_Fehlermeldung.ForeColor = Color.Yellow
        lbl_Fehlermeldung.Visible = True
    End Sub

    Sub Abmelden()
        ' Replaces the operator with an empty Bediener and returns the buttons to the logged-out
        ' state.
        PDABediener = New Bediener
        btn_anmelden.Text = "anmelden"
        btn_anmelden.BackColor = Color.YellowGreen
        lbl_Benutzerkennungeingeben.Text = "Bitte Benutzerkennung eingeben:"
        TextBox_Benutzerkennung.Enabled = True
        TextBox_Benutzerkennung.Text = ""
        btn_Manager.Enabled = False
        btn_Tischuebersicht.Enabled = False
        lbl_Fehlermeldung.Visible = False
    End Sub

    Private Sub btn_anmelden_Click(sender As Object, e As EventArgs) Handles btn_anmelden.Click
        ' The caption decides the action: abmelden logs out, and any other caption tries a login.
        If btn_anmelden.Text = "abmelden" Then
            Abmelden()
            Exit Sub
        End If
        If TextBox_Benutzerkennung.Text = "" Then Exit Sub

        ' The form is disabled during the blocking TCP call, and the code box is cleared whatever
        ' the result.
        Enabled = False
        Cursor.Current = Cursors.WaitCursor
        Dim Resultat As String = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_USERLOGIN|VALUE=" & TextBox_Benutzerkennung.Text & "|#")
        Cursor.Current = Cursors.Default
        Enabled = True
        TextBox_Benutzerkennung.Text = ""

        ' COMFEHLER marks a failed connection; otherwise the reply is split into Empfangsdaten,
        ' where a USER of 0 means the code was refused.
        If Resultat = "COMFEHLER" Then
            ZeigeFehler(GlobalCommError)
            Exit Sub
        End If
        EmpfangeneDatenAufteilen(Resultat)
        If Empfangsdaten.USER = 0 Then
            ZeigeFehler("Anmeldecode zurückgewiesen")
            Exit Sub
        End If
        HoleBedienerInfosAusXMLDaten(Empfangsdaten.DATA)
        ' A locked operator is discarded at once, so its rights cannot enable any button.
        If PDABediener.gesperrt Then
            PDABediener = New Bediener
            ZeigeFehler("Benutzer gesperrt")
            Exit Sub
        End If

        lbl_Benutzerkennungeingeben.Text = PDABediener.Name
        btn_anmelden.Text = "abmelden"
        btn_anmelden.BackColor = Color.MintCream
        TextBox_Benutzerkennung.Enabled = False
        btn_Tischuebersicht.Enabled = True
        btn_Manager.Enabled = PDABediener.ManagerRecht
        ' Any message from the till is shown below the OK status.
        lbl_Fehlermeldung.Text = "Verbindungsstatus: OK" & If(Empfangsdaten.Fehlermeldung <> "", vbCrLf & Empfangsdaten.Fehlermeldung, "")
        lbl_Fehlermeldung.BackColor = Color.YellowGreen
        lbl_Fehlermeldung.ForeColor = Color.Black
        lbl_Fehlermeldung.Visible = True
    End Sub

    Private Sub btn_Tischuebersicht_Click(sender As Object, e As EventArgs) Handles btn_Tischuebersicht.Click
        If PDABediener.Benutzer_ID = 0 Or PDABediener.gesperrt Then Exit Sub

        Enabled = False
        Cursor.Current = Cursors.WaitCursor
        Dim Resultat As String = LadeSettingsTCP()
        ' Each load runs only while the previous ones returned an empty string, so the first error
        ' stops the chain and is shown; a rejected terminal stops it right after the settings.
        If Resultat = "" And NichtZugelassen Then Resultat = "Terminal abgewiesen!"
        If Resultat = "" Then Resultat = LadeAlleTischeTCP()
        If Resultat = "" Then Resultat = LoadTouchEbenenTCP()
        If Resultat = "" Then Resultat = LoadTouchTastenTCP()
        If Resultat = "" Then Resultat = LoadArtikelTCP()
        If Resultat = "" Then Resultat = LoadPreisebenenTCP()
        If Resultat = "" Then Resultat = LoadZahlartenTCP()
        Cursor.Current = Cursors.Default
        Enabled = True

        If Resultat <> "" Then
            ZeigeFehler(Resultat)
            Exit Sub
        End If
        lbl_Fehlermeldung.Visible = False
        frm_Tischuebersicht.ShowDialog()
        ''abmelden in der Tischübersicht meldet den Bediener ab
        Abmelden()
        ZeigeGlobaleInfos()
    End Sub

    Private Sub btn_setup_Click(sender As Object, e As EventArgs) Handles btn_setup.Click
        frm_Setup.ShowDialog()
        ' Setup may change the device ID or server, so the info block is rebuilt afterwards.
        ZeigeGlobaleInfos()
    End Sub

    Private Sub btn_Manager_Click(sender As Object, e As EventArgs) Handles btn_Manager.Click
        ' The rights are checked again here, not only through the button's Enabled state.
        If PDABediener.ManagerRecht Then frm_Manager.ShowDialog()
    End Sub

    Private Sub btn_beenden_Click(sender As Object, e As EventArgs) Handles btn_beenden.Click
        Close()
    End Sub
End Class
