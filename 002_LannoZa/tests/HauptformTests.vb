<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

' One test per job of the main form, run against the register stand-in (stubs/Kasse).
Public Class HauptformTests

    ' A fresh main form, its settings pointing at the stand-in on 127.0.0.1.
    Private Shared Function Starte(ByVal port As Integer, Optional ByVal automatisch As Boolean = False) As frm_Hauptform
        ' Clearing the shared instance makes the access at Show build a new main form, so no login
        ' state or label text carries over from an earlier test; the assembly attribute runs the
        ' tests one after another because they share these settings.
        Forms.frm_Hauptform = Nothing
        Settings.GeraeteID = "PDA00001"
        Settings.Serveradresse = "127.0.0.1"
        Settings.Portnummer = port
        ' With automatic connect on, showing the form already runs the connection test; the other
        ' tests leave it off so no request goes out at start.
        Settings.VerbindeAutomatisch = automatisch
        Settings.Handelskassenmodus = False
        ' Show is not modal, so control comes back here at once and the test drives the form from
        ' the same thread.
        Forms.frm_Hauptform.Show()
        Return Forms.frm_Hauptform
    End Function

    Private Shared Sub Anmelden(ByVal f As frm_Hauptform, ByVal code As String)
        f.TextBox_Benutzerkennung.Text = code
        ' PerformClick runs the click handler synchronously, so the login result is on the form
        ' when this returns.
        f.btn_anmelden.PerformClick()
    End Sub

    ' Runs aktion on the dialog once it shows (inside the modal loop of ShowDialog).
    Private Shared Function BeiDialog(ByVal dialog As Form, ByVal aktion As Action) As Timer
        ' A Windows Forms timer ticks through the message loop, and ShowDialog keeps pumping that
        ' loop, so the tick fires while the modal dialog is open; every 50 ms it checks whether
        ' the dialog has appeared.
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               ' Stop comes before aktion, so the action runs only once even when
                               ' it closes the dialog or takes longer than one interval.
                               If dialog.Visible Then t.Stop() : aktion()
                           End Sub
        ' The timer must run before the click that opens the dialog, because that click does not
        ' return until the dialog is closed.
        t.Start()
        Return t
    End Function

    <Fact> Public Sub Geraeteinfo_zeigt_Geraet_Server_und_Akku()
        Dim f = Starte(47301)
        ' The expected text is built with the same DeviceHardwareID and LokaleIP helpers, so it
        ' holds on any machine.
        Assert.Equal("GeräteID: PDA00001" & vbNewLine & "HardwareID: " & DeviceHardwareID() & vbNewLine &
                     "Server IP: 127.0.0.1:47301" & vbNewLine & "Lokale IP: " & LokaleIP() & vbNewLine &
                     "Akkustand: 100%", f.lbl_GeraeteID.Text)
        f.Close()
    End Sub

    <Fact> Public Sub Verbindungstest_beim_Start_OK_oder_Fehler_rot()
        Using k = KasseStandIn.Starte()
            Dim f = Starte(k.Port, True)
            Assert.Equal("Verbindungsstatus: OK", f.lbl_Fehlermeldung.Text)
            Assert.Equal(Color.YellowGreen, f.lbl_Fehlermeldung.BackColor)
            Assert.True(f.lbl_Fehlermeldung.Visible)
            f.Close()
        End Using
        ' Port 1 is expected to have no listener, so the automatic test fails and the label turns
        ' red.
        Dim g = Starte(1, True)
        Assert.Equal("Kasse ist nicht erreichbar", g.lbl_Fehlermeldung.Text)
        Assert.Equal(Color.Red, g.lbl_Fehlermeldung.BackColor)
        g.Close()
    End Sub

    <Fact> Public Sub Setup_speichert_und_Zurueck_verwirft()
        Dim f = Starte(47301)
        ' Armed before btn_setup is clicked, since that click blocks in the dialog until the
        ' action presses a button.
        BeiDialog(Forms.frm_Setup, Sub()
                                       Forms.frm_Setup.TextBox_GeraeteID.Text = "PDA00007"
                                       Forms.frm_Setup.NumericUpDown_Portnummer.Value = 4711
                                       Forms.frm_Setup.CheckBox_Handelskassenmodus.Checked = True
                                       Forms.frm_Setup.btn_speichern.PerformClick()
                                   End Sub)
        f.btn_setup.PerformClick()
        Assert.Equal("PDA00007", ProgrammSettings.GeraeteID)
        Assert.True(ProgrammSettings.Handelskassenmodus)
        Assert.Equal(4711, Settings.Portnummer)
        ' After the dialog closes the main form shows the saved ID and port without a restart.
        Assert.Contains("GeräteID: PDA00007", f.lbl_GeraeteID.Text)
        Assert.Contains("127.0.0.1:4711", f.lbl_GeraeteID.Text)
        BeiDialog(Forms.frm_Setup, Sub()
                                       ' Reopening shows the saved ID, so the dialog reads the
                                       ' settings each time it opens.
                                       Assert.Equal("PDA00007", Forms.frm_Setup.TextBox_GeraeteID.Text)
                                       Forms.frm_Setup.TextBox_GeraeteID.Text = "PDA00009"
                                       Forms.frm_Setup.btn_beenden.PerformClick()
                                   End Sub)
        f.btn_setup.PerformClick()
        ' btn_beenden discarded the edit to PDA00009, so the saved ID is still PDA00007.
        Assert.Equal("PDA00007", ProgrammSettings.GeraeteID)
        f.Close()
    End Sub

    <Fact> Public Sub Anmeldung_leer_unbekannt_gesperrt_Manager_und_Abmelden()
        Using k = KasseStandIn.Starte()
            Dim f = Starte(k.Port)
            Anmelden(f, "")
            Assert.Equal("anmelden", f.btn_anmelden.Text)
            Assert.DoesNotContain("Anmeldung", k.Ausgabe())
            Anmelden(f, "9999")
            Assert.Equal("Anmeldecode zurückgewiesen", f.lbl_Fehlermeldung.Text)
            Assert.False(f.btn_Tischuebersicht.Enabled)
            Anmelden(f, "3333")
            Assert.Equal("Benutzer gesperrt", f.lbl_Fehlermeldung.Text)
            Assert.False(f.btn_Tischuebersicht.Enabled)
            ' The locked login leaves PDABediener.Name empty, so no user data is taken from a
            ' refused login.
            Assert.Equal("", PDABediener.Name)
            ' A manager stays on the main form to choose Start or Manager.
            Anmelden(f, "1111")
            Assert.Equal("abmelden", f.btn_anmelden.Text)
            Assert.Equal("Chef", f.lbl_Benutzerkennungeingeben.Text)
            Assert.True(f.btn_Manager.Enabled And f.btn_Tischuebersicht.Enabled)
            Assert.False(f.ProgressBar1.Visible)
            ' The same button now logs out, since its text switched to "abmelden".
            f.btn_anmelden.PerformClick()
            Assert.Equal("anmelden", f.btn_anmelden.Text)
            Assert.Equal(0, PDABediener.Benutzer_ID)
            Assert.False(f.btn_Manager.Enabled Or f.btn_Tischuebersicht.Enabled)
            f.Close()
        End Using
    End Sub

    <Fact> Public Sub Start_laedt_alles_und_zeigt_die_Tische()
        Using k = KasseStandIn.Starte(DeviceHardwareID())
            Dim f = Starte(k.Port)
            Dim zeilen As Integer, tisch1 As String = "", fortschritt As Integer
            ' The values are captured inside the dialog, because the assertions only run after the
            ' click below returns.
            BeiDialog(Forms.frm_Tischuebersicht, Sub()
                                                     zeilen = Forms.frm_Tischuebersicht.ListView_Tische.Items.Count
                                                     tisch1 = Forms.frm_Tischuebersicht.ListView_Tische.Items(0).SubItems(1).Text
                                                     fortschritt = f.ProgressBar1.Value
                                                     Forms.frm_Tischuebersicht.btn_beenden.PerformClick()
                                                 End Sub)
            ' A waiter without manager rights goes straight on to Start.
            Anmelden(f, "2222")
            Assert.Equal(40, zeilen)
            Assert.Equal("Fenster 1", tisch1)
            Assert.Equal(10, fortschritt)
            Assert.False(f.ProgressBar1.Visible)
            Assert.False(NichtZugelassen)
            Assert.Equal("Bier 0,5", PDAFlexXTasten(1).Tastenbeschriftung)
            Assert.Equal("A100", Artikelliste(1).Artikelnummer)
            ' Price levels are checked from index 0, keys, articles and payment types from higher
            ' indices.
            Assert.Equal("Normalpreis", Preisebenen(0).Bezeichnung)
            Assert.True(Zahlungsarten(4).aufZimmer)
            f.Close()
        End Using
    End Sub

    <Fact> Public Sub Start_abgewiesen_und_Warnung_bei_zu_vielen_Tischen()
        Using k = KasseStandIn.Starte()
            Dim f = Starte(k.Port)
            Anmelden(f, "1111")
            ' A manager must press Start himself, unlike the waiter in the test before.
            f.btn_Tischuebersicht.PerformClick()
            Assert.Equal("Terminal abgewiesen!", f.lbl_Fehlermeldung.Text)
            Assert.Equal(Color.Red, f.lbl_Fehlermeldung.BackColor)
            Assert.False(f.ProgressBar1.Visible)
            ' After the refusal the form is enabled again, the progress bar hidden and the button
            ' text restored.
            Assert.True(f.Enabled)
            Assert.Equal("Start / Tischübersicht", f.btn_Tischuebersicht.Text)
            Assert.Contains("Hardware-ID nicht registriert: " & DeviceHardwareID(), k.Ausgabe())
            f.Close()
        End Using
        ' Tables 1..600 on the register (the helper appends the text as a line, so a second line
        ' follows); less the regular guests' accounts 501..503 that makes 597: a warning, and loading goes on.
        Using k = KasseStandIn.Starte(DeviceHardwareID() & vbLf & "TISCHE" & vbTab & "600")
            Dim f = Starte(k.Port)
            Dim warnung As String = ""
            BeiDialog(Forms.frm_Tischuebersicht, Sub()
                                                     warnung = f.lbl_Fehlermeldung.Text
                                                     Forms.frm_Tischuebersicht.btn_beenden.PerformClick()
                                                 End Sub)
            Anmelden(f, "1111")
            f.btn_Tischuebersicht.PerformClick()
            ' The warning was captured inside the table overview, so loading still reached it.
            Assert.Equal("Zu viele Tische (596)", warnung)
            f.Close()
        End Using
    End Sub

    <Fact> Public Sub Manager_entsperrt_alle_Tische()
        Using k = KasseStandIn.Starte()
            Dim f = Starte(k.Port)
            Anmelden(f, "1111")
            ' Two tables are locked directly under another device ID, so the manager's unlock has
            ' exactly two to release.
            TCPSenden("#PDA00002|CMD_LOCKTABLE|USER=1|TABLE=3|VALUE=1|#")
            TCPSenden("#PDA00002|CMD_LOCKTABLE|USER=1|TABLE=7|VALUE=1|#")
            Dim ausgabe As String = "", groesse As Size
            BeiDialog(Forms.frm_manager, Sub()
                                             Forms.frm_manager.btn_Entsperren.PerformClick()
                                             ausgabe = Forms.frm_manager.lbl_Ausgabe.Text
                                             groesse = Forms.frm_manager.Size
                                             Forms.frm_manager.btn_beenden.PerformClick()
                                         End Sub)
            f.btn_Manager.PerformClick()
            Assert.Equal("Es wurden 2 Tische entsperrt", ausgabe)
            ' The manager dialog takes the size of the main form.
            Assert.Equal(f.Size, groesse)
            f.Close()
        End Using
    End Sub

    <Fact> Public Sub Beenden_schliesst_das_Programm()
        Dim f = Starte(47301)
        f.btn_beenden.PerformClick()
        Assert.False(f.Visible)
        ' Closing the main form also disposes it.
        Assert.True(f.IsDisposed)
    End Sub

    <Fact> Public Sub Uhrzeit_wird_von_der_Kasse_geholt()
        ' Mono's Visual Basic runtime refuses to set the clock (PlatformNotSupportedException), so
        ' this runs the whole path without touching the machine's time; elsewhere it is left out.
        If Type.GetType("Mono.Runtime") Is Nothing Then Return
        Using k = KasseStandIn.Starte()
            Dim f = Starte(k.Port)
            Dim vorher As Date = Now
            StelleAtomZeit()
            ' Empfangsdaten.VALUE still holds the register's time text from the last reply, within
            ' a minute of the test's clock.
            Assert.True(Math.Abs((Date.Parse(Empfangsdaten.VALUE) - vorher).TotalSeconds) < 60)
            Assert.Equal("Uhrzeit nicht gestellt", f.lbl_Fehlermeldung.Text)
            ' The machine's clock is left within a minute of where it was.
            Assert.True(Math.Abs((Now - vorher).TotalSeconds) < 60)
            f.Close()
        End Using
        Dim g = Starte(1)
        StelleAtomZeit()
        ' With no register on port 1 the time request fails with the unreachable message.
        Assert.Equal("Kasse ist nicht erreichbar", g.lbl_Fehlermeldung.Text)
        g.Close()
    End Sub
End Class
