<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

' One register stand-in for all tests, with this device's hardware ID registered (else LOADSETTINGS
' refuses the terminal with a message box). The tablet licence stays refused: every test runs in demo mode.
Public Class KasseFixture
    Implements IDisposable
    ''' <summary>
    ''' Built once when xUnit creates the fixture and handed to every test's constructor; its Port
    ''' is what the tests write into the connection settings.
    ''' </summary>
    Public ReadOnly Kasse As KasseStandIn = KasseStandIn.Starte(ErmittleDeviceHardwareID())

    ''' <summary>
    ''' xUnit calls this after the last test of HauptformTests, so the register lives for the whole
    ''' class.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Kasse.Dispose()
    End Sub
End Class

' The jobs of 004 as a user starts them from the main form, against the stand-in.
Public Class HauptformTests
    Implements IClassFixture(Of KasseFixture)
    Private ReadOnly Kasse As KasseStandIn

    ''' <summary>
    ''' xUnit builds a new instance per test, so these Settings are reset before each one, including
    ''' after a test has changed Handelskassenmodus or the port.
    ''' </summary>
    Public Sub New(f As KasseFixture)
        Kasse = f.Kasse
        Settings.GeraeteID = "TABLET01" : Settings.Serveradresse = "127.0.0.1" : Settings.Portnummer = Kasse.Port
        Settings.TCPTimeout = 10 : Settings.ZweimalVersuchen = False : Settings.Handelskassenmodus = False
        Settings.AlternativeNavigation = False : Settings.KommunikationsHinweis = False
    End Sub

    ' A fresh main form (its Load reads the settings), logged in with the code when one is given.
    Friend Shared Function Hauptform(Optional code As String = "") As frm_Hauptform
        ' Assigning Nothing to the default instance discards the old form, so the next access
        ' creates a new one and its Load reads the settings again.
        Forms.frm_Hauptform = Nothing
        Dim f = Forms.frm_Hauptform
        ' Show rather than ShowDialog returns at once, so the test can keep clicking on the open
        ' form.
        f.Show()
        If code <> "" Then Anmelden(f, code)
        Return f
    End Function

    Friend Shared Sub Anmelden(f As frm_Hauptform, code As String)
        For Each c In code
            ' Each character must match a button named Button_ plus that character, searched
            ' through nested containers; a character without such a button makes Find return an
            ' empty array and indexing it throws.
            CType(f.Controls.Find("Button_" & c, True)(0), Button).PerformClick()
        Next
        ' The same button also logs out when someone is already logged in, as
        ' Anmelden_abweisen_sperren_und_abmelden shows.
        f.btn_anmelden.PerformClick()
    End Sub

    ' Runs the action when the modal form shows, then closes it; an assertion failing inside is re-thrown
    ' by Pruefe after the dialog has returned.
    Private Fehler As Exception
    ''' <summary>
    ''' The handler is tied to this exact form instance, so it must be attached to the instance that
    ''' is shown later, before the click that shows it.
    ''' </summary>
    Friend Sub BeimZeigen(f As Form, aktion As Action)
        Dim h As EventHandler = Nothing
        h = Sub(s, e)
                ' Removing itself first keeps a later Shown of the same instance from running the
                ' action again.
                RemoveHandler f.Shown, h
                Try
                    aktion()
                Catch ex As Exception
                    ' An exception escaping the handler would surface in the dialog's message loop
                    ' instead of the test, so it is stored for Pruefe.
                    Fehler = ex
                End Try
                ' The action may already have closed the form (abmelden, beenden, abbrechen);
                ' closing again only happens while it is still visible.
                If f.Visible Then f.Close()
            End Sub
        AddHandler f.Shown, h
    End Sub

    Private Sub Pruefe()
        ' The original exception is kept as the inner exception so its stack trace is not lost.
        If Fehler IsNot Nothing Then Throw New Exception("im Dialog: " & Fehler.Message, Fehler)
    End Sub

    ' Logs in, presses Start and runs the action on the table overview, which is then left with "abmelden".
    Private Function MitTischuebersicht(code As String, aktion As Action(Of frm_Tischuebersicht)) As frm_Hauptform
        ' The overview instance is created first so that BeimZeigen hooks the very form that Start
        ' will show.
        Forms.frm_Tischuebersicht = Nothing
        Dim t = Forms.frm_Tischuebersicht
        Dim f = Hauptform(code)
        BeimZeigen(t, Sub()
                          aktion(t)
                          ' If the action throws, this click is skipped and the handler's own
                          ' Close ends the dialog instead.
                          t.btn_abmelden.PerformClick()
                      End Sub)
        ' This click blocks while the overview is shown; the action runs inside it, and Pruefe
        ' only sees errors after it returns.
        f.btn_Tischuebersicht.PerformClick()
        Pruefe()
        Return f
    End Function

    Private Shared Sub Tippe(t As frm_Tischuebersicht, nummer As String)
        ' DEL clears earlier input, so typing 2001 and then 13 enters 13 rather than 200113.
        t.btn_DEL.PerformClick()
        For Each c In nummer
            CType(t.Controls.Find("btn_Nr" & c, True)(0), Button).PerformClick()
        Next
    End Sub

    ' Books one article on a table through the module, as frm_buchen's Fertig does.
    Friend Shared Sub Buche(tisch As Integer, menge As Double)
        ' Opentable and SendTable return an empty string when they succeed, so any error text
        ' fails the assertion. With menge 2 the booking is 2 × 4.2 = 8.4, the amount that the
        ' occupied-tables list checks for table 12.
        Assert.Equal("", Opentable(tisch))
        TischArtikelListe(1) = New TischArtikel With {.Artikelnummer = "A100", .Bezeichnung = "Bier 0,5", .Preis = 4.2, .Menge = menge,
            .Artikelgruppe = "1", .InterneID = 1, .InterneSubID = -1, .Steuer = 20, .Normalpreis = 4.2}
        Assert.Equal("", SendTable(tisch))
    End Sub

    Private Shared Sub TippeAufPlan(t As frm_Tischuebersicht, x As Integer, y As Integer)
        ' OnMouseDown is protected, so reflection calls it on PictureBox1 to raise MouseDown with
        ' the left button at (x, y) in the picture box's own pixels, without real input.
        GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(t.PictureBox1, {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
    End Sub

    <Fact>
    Public Sub Geraeteinfo_beim_Start()
        Dim f = Hauptform()
        Assert.Equal(101, BatterieStand)
        ' The label joins device ID, hardware ID and server address with port, separated by CRLF.
        Assert.Equal("GeräteID: TABLET01" & vbCrLf & "HardwareID: " & ErmittleDeviceHardwareID() & vbCrLf & "Server IP: 127.0.0.1:" & Kasse.Port, f.lbl_GeraeteID.Text)
        ' Nobody is logged in yet, so Start stays disabled.
        Assert.False(f.btn_Tischuebersicht.Enabled)
        f.Close()
    End Sub

    <Fact>
    Public Sub Anmelden_abweisen_sperren_und_abmelden()
        ' The register knows 9999 as unknown, 3333 as blocked, 2222 as Anna (ID 2) without manager
        ' rights, and 1111 with them.
        Dim f = Hauptform("9999")
        Assert.Equal("Anmeldecode zurückgewiesen", f.lbl_Fehlermeldung.Text)
        Assert.False(f.btn_Tischuebersicht.Enabled)
        Anmelden(f, "3333")
        Assert.Equal("Benutzer gesperrt", f.lbl_Fehlermeldung.Text)
        Assert.Equal(0, PDABediener.Benutzer_ID)
        Assert.False(f.btn_Tischuebersicht.Enabled)
        Anmelden(f, "2222")
        Assert.Equal("Anna", f.lbl_Benutzerkennungeingeben.Text)
        Assert.Equal(2, PDABediener.Benutzer_ID)
        Assert.True(f.btn_Tischuebersicht.Enabled)
        Assert.False(f.btn_Manager.Enabled)
        ' Pressing the button while logged in logs out and resets its caption.
        f.btn_anmelden.PerformClick()
        Assert.Equal("anmelden", f.btn_anmelden.Text)
        Assert.Equal(0, PDABediener.Benutzer_ID)
        Assert.False(f.btn_Tischuebersicht.Enabled)
        f.Close()
    End Sub

    <Fact>
    Public Sub Start_laedt_alles_zeigt_Tischuebersicht_im_Demomodus_und_abmelden_meldet_ab()
        Dim demo As Boolean, hinweis As String = "", plan2 As String = ""
        ' Values are copied inside the action because the overview is closed and logged out when
        ' MitTischuebersicht returns.
        Dim f = MitTischuebersicht("2222", Sub(t)
                                               demo = Demomodus
                                               hinweis = t.lbl_Demoversion.Text
                                               plan2 = t.btn_plan2.Text
                                           End Sub)
        Assert.True(demo)
        Assert.Equal("Sie benötigen eine aktive Tablet-Zusatzlizenz auf der Hauptkasse. ", hinweis)
        Assert.Equal("Terrasse", plan2)
        ' These module values are filled by the load chain that Start runs before it shows the
        ' overview.
        Assert.Equal(25, MaxArtikelAnzahlLoaded)
        Assert.Equal("Bier 0,5", PDAFlexXTasten(1).Tastenbeschriftung)
        Assert.Equal("Kundenkarte", Zahlungsarten(6).Zahlungsterminal)
        Assert.Equal("Happy Hour", Preisebenen(1).Bezeichnung)
        Assert.Equal(4, MenueEbenen(4))
        ' abmelden on the overview also logs the user out of the main form.
        Assert.Equal(0, PDABediener.Benutzer_ID)
        Assert.False(f.btn_Tischuebersicht.Enabled)
        f.Close()
    End Sub

    <Fact>
    Public Sub Start_stoppt_beim_Fehler_der_Ladekette()
        Dim f = Hauptform("2222")
        ' Port 0 makes the OS pick a free port; stopping the listener at once leaves a port that
        ' nothing listens on, so the first call of the load chain fails.
        Dim frei As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        frei.Start() : ProgrammSettings.Portnummer = CType(frei.LocalEndpoint, Net.IPEndPoint).Port : frei.Stop()
        f.btn_Tischuebersicht.PerformClick()
        Assert.Equal("Kasse ist nicht erreichbar", f.lbl_Fehlermeldung.Text)
        Assert.False(Forms.frm_Tischuebersicht.Visible)
        f.Close()
    End Sub

    <Fact>
    Public Sub Setup_testet_speichert_und_Handelskassenmodus_gilt_in_der_Uebersicht()
        Dim f = Hauptform()
        Dim s = Forms.frm_Setup
        Dim fehler As String = "", ok As String = "", port As String = ""
        ' Port 1 is expected to fail, the fixture's port to succeed, and the non-numeric x is
        ' expected to be put back to the last valid port after Test.
        BeimZeigen(s, Sub()
                          s.TextBox_Portnummer.Text = "1"
                          s.btn_Test.PerformClick()
                          fehler = s.lbl_status.Text
                          s.TextBox_Portnummer.Text = Kasse.Port.ToString
                          s.CheckBox_Handelskassenmodus.Checked = True
                          s.btn_Test.PerformClick()
                          ok = s.lbl_status.Text
                          s.TextBox_Portnummer.Text = "x"
                          s.btn_Test.PerformClick()
                          port = s.TextBox_Portnummer.Text
                          ' Closing with beenden stores the values, which the Settings assertions
                          ' below check.
                          s.btn_beenden.PerformClick()
                      End Sub)
        f.btn_setup.PerformClick()
        Pruefe()
        Assert.Equal("Kasse ist nicht erreichbar", fehler)
        Assert.StartsWith("Verbindungsstatus: OK", ok)
        Assert.Equal(Kasse.Port.ToString, port)
        Assert.True(Settings.Handelskassenmodus)
        Assert.Equal(Kasse.Port, Settings.Portnummer)
        f.Close()

        Dim knopf As String = "", titel As String = ""
        ' A second login shows that the saved trade mode changes the overview's captions.
        MitTischuebersicht("2222", Sub(t)
                                       knopf = t.btn_plan1.Text
                                       titel = t.lbl_Tischuebersicht.Text
                                   End Sub).Close()
        Assert.Equal("Kunde Buchung 1", knopf)
        Assert.Equal("Buchungsübersicht", titel)
        Settings.Handelskassenmodus = False
        ' Saving again with the flag off keeps the setting from carrying over to later runs.
        Settings.Save()
    End Sub

    <Fact>
    Public Sub Manager_entsperrt_alle_Tische_und_misst_die_Verbindung()
        Dim f = Hauptform("1111")
        Assert.True(f.btn_Manager.Enabled)
        ' Another device opens table 15 directly over the protocol, so that Entsperren has at
        ' least one lock to release.
        TCPSenden("#DEVICE02|CMD_OPENTABLE|USER=2|TABLE=15|#")
        Dim m = Forms.frm_Manager
        Dim ausgabe As String = "", laeuft As String = "", schritte As Integer, knopf As String = ""
        BeimZeigen(m, Sub()
                          m.btn_Entsperren.PerformClick()
                          ausgabe = m.lbl_Ausgabe.Text
                          ' the test loop runs until its button is pressed again
                          Dim stopp As New Timer With {.Interval = 800}
                          AddHandler stopp.Tick, Sub()
                                                     ' Disabling first makes the timer fire once, so the
                                                     ' second click only stops the loop.
                                                     stopp.Enabled = False
                                                     laeuft = m.lbl_status.Text
                                                     schritte = m.ProgressBar1.Value
                                                     m.btn_Verbindungstest.PerformClick()
                                                 End Sub
                          stopp.Enabled = True
                          m.btn_Verbindungstest.PerformClick()
                          ' Read after the loop has stopped, when the caption is back to the start
                          ' text.
                          knopf = m.btn_Verbindungstest.Text
                      End Sub)
        f.btn_Manager.PerformClick()
        Pruefe()
        ' The count the register logged must match the number in the manager's message.
        Dim n = Text.RegularExpressions.Regex.Match(Kasse.Ausgabe(), "Alle Tische entsperrt \((\d+)\)").Groups(1).Value
        Assert.NotEqual("0", n)
        Assert.Equal("Es wurden " & n & " Tische entsperrt", ausgabe)
        Assert.Equal("Verbindungstest (4kb) läuft ...", laeuft)
        Assert.True(schritte > 1)
        Assert.Equal("Verbindungstest starten", knopf)
        f.Close()
    End Sub

    <Fact>
    Public Sub Tischplaene_und_ihre_Pfeile()
        Dim plaene As New List(Of Integer), text As String = ""
        MitTischuebersicht("2222", Sub(t)
                                       ' The first element's table number shows which plan is
                                       ' drawn: 1, 20 and 30 for plans 1, 2 and 3.
                                       plaene.Add(TischplanElemente(1).Tischnummer)
                                       TippeAufPlan(t, 300, 540)   ' PFEIL RECHTS of plan 1 (scaled 1.4 / 1.5)
                                       plaene.Add(TischplanElemente(1).Tischnummer)
                                       TippeAufPlan(t, 300, 540)   ' PFEIL RECHTS of plan 2
                                       plaene.Add(TischplanElemente(1).Tischnummer)
                                       TippeAufPlan(t, 200, 540)   ' PFEIL UNTEN of plan 3 redraws it
                                       plaene.Add(TischplanElemente(1).Tischnummer)
                                       TippeAufPlan(t, 40, 540)    ' PFEIL LINKS of plan 3
                                       plaene.Add(TischplanElemente(1).Tischnummer)
                                       t.btn_plan1.PerformClick()
                                       plaene.Add(TischplanElemente(1).Tischnummer)
                                       TippeAufPlan(t, 180, 130)   ' table 5
                                       text = t.btn_oeffnen.Text
                                   End Sub).Close()
        Assert.Equal({1, 20, 30, 30, 20, 1}, plaene.ToArray())
        Assert.Equal("T 5 öffnen", text)
    End Sub

    <Fact>
    Public Sub Listen_der_Namen_Stammgaeste_belegten_und_eigenen_Tische()
        Dim namen, gaeste, belegt, eigene As New List(Of String)
        ' Each list button replaces the ListBox contents, so every list is copied before the next
        ' click.
        Dim kopie = Function(l As ListBox) l.Items.Cast(Of String).ToList()
        MitTischuebersicht("1111", Sub(t)
                                       Buche(12, 2)
                                       t.btn_Tischnamen.PerformClick() : namen = kopie(t.ListBox_Tische)
                                       t.btn_Stammgast.PerformClick() : gaeste = kopie(t.ListBox_Tische)
                                       t.btn_belegteTische.PerformClick() : belegt = kopie(t.ListBox_Tische)
                                       t.btn_eigeneTische.PerformClick() : eigene = kopie(t.ListBox_Tische)
                                   End Sub).Close()
        Assert.Contains(namen, Function(z) z.StartsWith("0010 | ") And z.EndsWith(" | Stammtisch"))
        Assert.Equal(7, namen.Count)
        ' Only the first four characters, the padded table number, are compared.
        Assert.Equal({"0501", "0502", "0503"}, gaeste.Select(Function(z) z.Substring(0, 4)).ToArray())
        Assert.Contains(belegt, Function(z) z.StartsWith("0012 | 0000" & FormatNumber(8.4, 2)))
        Assert.Contains(eigene, Function(z) z.StartsWith("0012 | "))
    End Sub

    <Fact>
    Public Sub Nummernblock_und_Infobeleg()
        Dim texte As New List(Of String)
        MitTischuebersicht("2222", Sub(t)
                                       Buche(13, 1)
                                       ' 2001 does not open a table, so the caption stays plain;
                                       ' 13 puts the table number into it.
                                       Tippe(t, "2001") : texte.Add(t.btn_oeffnen.Text)
                                       Tippe(t, "13") : texte.Add(t.btn_oeffnen.Text)
                                       t.btn_Infobeleg.PerformClick()
                                       texte.Add(t.btn_Infobeleg.Text)
                                       ' a list shown after typing 11 leaves no table chosen
                                       Buche(11, 1)
                                       Tippe(t, "11")
                                       ' Showing a list after typing 11 clears the chosen table,
                                       ' so no receipt for 11 should be sent.
                                       t.btn_belegteTische.PerformClick()
                                       t.btn_Infobeleg.PerformClick()
                                   End Sub).Close()
        Assert.Equal({"öffnen", "T 13 öffnen", "Infobeleg"}, texte.ToArray())
        Assert.True(Kasse.WarteAufAusgabe("Infobeleg Tisch 13"))
        ' Waits 1000 only, because here the log line is expected never to appear.
        Assert.False(Kasse.WarteAufAusgabe("Infobeleg Tisch 11", 1000))
    End Sub

    <Fact>
    Public Sub KeepAlive_meldet_Verbindung_und_Ausfall()
        Dim titel As New List(Of String), farben As New List(Of Color)
        MitTischuebersicht("2222", Sub(t)
                                       ' OnTick is protected; calling it runs the keep-alive
                                       ' handler at once instead of waiting for the timer.
                                       Dim tick = GetType(Timer).GetMethod("OnTick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                       For Each port In {1, Kasse.Port}
                                           ProgrammSettings.Portnummer = port
                                           ' Masking with Integer.MaxValue keeps the tick count
                                           ' non-negative; subtracting 20000 makes the last
                                           ' contact seem 20 seconds old, so the keep-alive check
                                           ' runs.
                                           LetzteCommunikationStartMS = (Environment.TickCount And Integer.MaxValue) - 20000
                                           tick.Invoke(t.KeepAliveTimer, {EventArgs.Empty})
                                           ' Only the first line of the title is compared, up to
                                           ' the first carriage return.
                                           titel.Add(t.lbl_Titel.Text.Split(Chr(13))(0))
                                           farben.Add(t.Panel_titel.BackColor)
                                       Next
                                   End Sub).Close()
        Assert.Equal({"Kasse ist nicht erreichbar", "Anna"}, titel.ToArray())
        Assert.Equal({Color.Red, Color.White}, farben.ToArray())
    End Sub

    <Fact>
    Public Sub Tisch_oeffnen_fuehrt_in_die_Buchung()
        ' The booking form instance is taken before the overview exists, so its Shown handler is
        ' in place when opening table 14 shows it.
        Dim b = Forms.frm_buchen
        Dim titel As String = ""
        BeimZeigen(b, Sub()
                          titel = b.lbl_Titel.Text
                          b.btn_abbrechen.PerformClick()
                      End Sub)
        MitTischuebersicht("2222", Sub(t)
                                       Tippe(t, "14")
                                       t.btn_oeffnen.PerformClick()
                                   End Sub).Close()
        Assert.Contains("Tisch: 14", titel)
        ' Abbrechen gave the lock back, so another device may open the table
        Assert.DoesNotContain("ERROR=", TCPSenden("#DEVICE02|CMD_OPENTABLE|USER=2|TABLE=14|#"))
        TCPSenden("#DEVICE02|CMD_LOCKTABLE|USER=2|TABLE=14|VALUE=0|#")
    End Sub
End Class
