''' <summary>
''' Drives the table overview after the same loading sequence frm_Hauptform runs before opening it,
''' with operator Anna logged in. Buche puts one priced line on a table and sends it, so that table
''' shows as occupied, and KlickeAufPlan clicks a plan element at its centre. The tests check plan
''' switching, list views, the number pad, opening a table, keep-alive colouring and the till mode
''' in which tables become customer bookings.
''' </summary>
Public Class TischuebersichtTests
    Implements IClassFixture(Of KasseFixture)
    Private ReadOnly kasse As KasseStandIn
    Private ReadOnly ue As frm_Tischuebersicht

    ' Wie nach Anmeldung (Anna) und Start: alles geladen, dann die Übersicht
    Public Sub New(fixture As KasseFixture)
        fixture.Verbinde()
        kasse = fixture.Kasse
        PDABediener.Benutzer_ID = 2
        PDABediener.Name = "Anna"
        BefindetSichInTischOeffnen = False
        ' The concatenation is empty only if every load returns an empty string, the same success
        ' result frm_Hauptform tests for.
        Assert.Equal("", LadeSettingsTCP() & LadeAlleTischeTCP() & LoadTouchEbenenTCP() & LoadTouchTastenTCP() & LoadArtikelTCP() & LoadPreisebenenTCP() & LoadZahlartenTCP())
        Formulare.frm_Tischuebersicht = Nothing
        ue = Formulare.frm_Tischuebersicht
    End Sub

    Private Sub Buche(tisch As Integer)
        Assert.Equal("", Opentable(tisch))
        ' The line fills the next free slot with InterneID equal to the slot and InterneSubID -1,
        ' so it is a main line; one Cola at 3 gives the table its total of 3.
        Dim z = MaxArtikelAufTischLoaded + 1
        TischArtikelListe(z) = New TischArtikelStruktur With {.Artikelnummer = "A110", .Bezeichnung = "Cola 0,33", .Preis = 3, .Menge = 1,
            .Artikelgruppe = "2", .InterneID = z, .InterneSubID = -1, .Drucker1 = "Schank", .Normalpreis = 3, .HandschriftlichBildName = ""}
        Assert.Equal("", SendTable(tisch))
    End Sub

    Private Sub KlickeAufPlan(beschreibung As String, Optional tisch As Integer = 0)
        Dim el = TischplanElemente.First(Function(t) t.Aktiv AndAlso t.BackgroundImageBeschreibung = beschreibung AndAlso t.Tischnummer = tisch)
        ' Clicks the centre of the first active element with that description and table number, 0
        ' for arrows; an element at links 100 with breite 50 gets x = 100 + 50 \ 2 = 125.
        Rufe(ue, "PictureBox1_MouseDown", New MouseEventArgs(MouseButtons.Left, 1, el.links + el.breite \ 2, el.oben + el.hoehe \ 2, 0))
    End Sub

    <Fact>
    Public Sub Tischplaene_und_Pfeile()
        ue.Show()
        Assert.True(ue.lbl_Demoversion.Visible)
        Assert.Equal("Terrasse", ue.btn_plan2.Text)
        ue.btn_plan1.PerformClick()
        Assert.True(ue.PictureBox1.Visible)
        ' Plan button 1 sets view 6, and each arrow moves one plan, 6 to 7 and back.
        Assert.Equal(6, ProgrammSettings.ArtDerTischAnsicht)
        Dim ersterPlan = ue.PictureBox1.Image
        KlickeAufPlan("", 2)
        Assert.Equal("T 2 öffnen", ue.btn_oeffnen.Text)
        Assert.Equal(2, Tischnummer)
        KlickeAufPlan("PFEIL RECHTS")
        Assert.Equal(7, ProgrammSettings.ArtDerTischAnsicht)
        Assert.Contains(TischplanElemente, Function(t) t.Tischnummer = 29)
        ' Switching plans disposes the previous image, so reading its Width throws.
        Assert.Throws(Of ArgumentException)(Function() ersterPlan.Width)   ' das ersetzte Bild ist freigegeben
        KlickeAufPlan("PFEIL LINKS")
        Assert.Equal(6, ProgrammSettings.ArtDerTischAnsicht)
        ' Nach einer Liste führt der Pfeil zum Plan neben dem zuletzt gezeigten (eine Fehlermeldung wird geschlossen)
        ue.btn_belegteTische.PerformClick()
        ' Closing every modal form each 100 ms keeps the arrow click from blocking the test.
        Using zu As New Timer With {.Interval = 100, .Enabled = True}
            AddHandler zu.Tick, Sub() Application.OpenForms.Cast(Of Form)().Where(Function(w) w.Modal).ToList().ForEach(Sub(w) w.Close())
            KlickeAufPlan("PFEIL RECHTS")
        End Using
        Assert.Equal(7, ProgrammSettings.ArtDerTischAnsicht)
        ue.btn_plan3.PerformClick()
        Assert.Equal(8, ProgrammSettings.ArtDerTischAnsicht)
        Assert.Equal(8, LetzterGrafischerTischplan)
        ue.Close()
    End Sub

    <Fact>
    Public Sub Listen_Tischnamen_Stammgaeste_belegte_und_eigene_Tische()
        Buche(7)
        ue.Show()
        ue.btn_Tischnamen.PerformClick()
        Assert.Equal(7, ue.ListBox_Tische.Items.Count)
        ' Rows read number, total and name split by " | "; the total is zero-padded and cut to
        ' eight characters, so 0 gives 00000,00 or 00000.00 depending on the culture's decimal
        ' separator.
        Assert.Equal("0010 | " & Strings.Right("00000" & FormatNumber(0, 2), 8) & " | Stammtisch", ue.ListBox_Tische.Items(2))
        ue.btn_Stammgast.PerformClick()
        Assert.Equal({"Huber Franz", "Maier Berta", "Gruber Sepp"}, ue.ListBox_Tische.Items.Cast(Of String).Select(Function(z) z.Split("|"c)(2).Trim()))
        ue.btn_belegteTische.PerformClick()
        Assert.Contains("0007 | " & Strings.Right("00000" & FormatNumber(3, 2), 8) & " | ", ue.ListBox_Tische.Items.Cast(Of String))
        ' nach dem Wechsel der Liste ist kein Tisch gewählt: kein Infobeleg für den vorher gewählten
        ue.ListBox_Tische.SelectedIndex = ue.ListBox_Tische.Items.Cast(Of String).ToList().FindIndex(Function(z) z.StartsWith("0007"))
        ue.btn_Stammgast.PerformClick()
        ue.btn_Infobeleg.PerformClick()
        ' No receipt output within 1000 ms means the earlier selection was dropped.
        Assert.False(kasse.WarteAufAusgabe("Infobeleg Tisch 7", 1000))
        ue.btn_eigeneTische.PerformClick()
        Assert.Equal(5, LetzterNumerischerTischplan)
        ue.ListBox_Tische.SelectedIndex = ue.ListBox_Tische.Items.Cast(Of String).ToList().FindIndex(Function(z) z.StartsWith("0007"))
        Assert.Equal("T 7 Infobeleg", ue.btn_Infobeleg.Text)
        ' Infobeleg für den gewählten Tisch
        ue.btn_Infobeleg.PerformClick()
        ' After printing, Tischnummer is back at 0, so no table stays selected.
        Assert.True(kasse.WarteAufAusgabe("Infobeleg Tisch 7"))
        Assert.Equal(0, Tischnummer)
        ue.Close()
    End Sub

    <Fact>
    Public Sub Nummernblock_waehlt_Tisch()
        ue.Show()
        ue.btn_Tischnummern.PerformClick()
        Assert.True(ue.Panel_TischNummer.Visible)
        ' Each digit key appends to the number and the open caption follows it; DEL clears it and
        ' disables opening.
        ue.btn_Nr1.PerformClick()
        ue.btn_Nr2.PerformClick()
        Assert.Equal("12", ue.txt_tischnummer.Text)
        Assert.Equal("T 12 öffnen", ue.btn_oeffnen.Text)
        ue.btn_DEL.PerformClick()
        Assert.Equal("öffnen", ue.btn_oeffnen.Text)
        Assert.False(ue.btn_oeffnen.Enabled)
        ue.Close()
    End Sub

    <Fact>
    Public Sub Tisch_oeffnen_fuehrt_zu_frm_buchen_und_Abmelden_speichert_die_Ansicht()
        ue.Show()
        ue.btn_Tischnummern.PerformClick()
        ue.btn_Nr4.PerformClick()
        Dim offen = 0, zeilen = -1
        ' The callback given to BeimZeigenSchliessen records Tischnummer and
        ' MaxArtikelAufTischLoaded; table 4 has no booked lines, so 0 is expected.
        BeimZeigenSchliessen(Formulare.frm_buchen, Sub()
                                                       offen = Tischnummer
                                                       zeilen = MaxArtikelAufTischLoaded
                                                   End Sub)
        ue.btn_ok.PerformClick()
        Assert.Equal(4, offen)
        Assert.Equal(0, zeilen)
        Assert.False(BefindetSichInTischOeffnen)
        ue.btn_abmelden.PerformClick()
        Assert.False(ue.Visible)
        ' Logging out hides the overview and saves the graphical plan setting in My.Settings.
        Assert.Equal(10, JalneVo.My.MySettings.Default.LetzterGrafischerTischplan)
    End Sub

    <Fact>
    Public Sub KeepAlive_faerbt_Titel_bei_Verbindungsfehler_rot()
        ue.Show()
        ' Moving the last communication start 20 s back makes that much time appear to have
        ' passed; the mask clears the sign bit so the value stays non-negative when TickCount
        ' wraps.
        LetzteCommunikationStartMS = (Environment.TickCount And Integer.MaxValue) - 20000
        Rufe(ue, "KeepAliveTimer_Tick")
        Assert.Equal(Color.White, ue.Panel_titel.BackColor)
        Assert.StartsWith("Anna", ue.lbl_Titel.Text)
        ' With an address and port where nothing answers, the next tick turns the title red and
        ' shows the error, while the timer keeps running.
        ProgrammSettings.Serveradresse = "127.0.0.2"
        ProgrammSettings.Portnummer = 1
        LetzteCommunikationStartMS = (Environment.TickCount And Integer.MaxValue) - 20000
        Rufe(ue, "KeepAliveTimer_Tick")
        Assert.Equal(Color.Red, ue.Panel_titel.BackColor)
        Assert.StartsWith("Kasse ist nicht erreichbar", ue.lbl_Titel.Text)
        Assert.True(ue.KeepAliveTimer.Enabled)
        ue.Close()
    End Sub

    <Fact>
    Public Sub Handelskassenmodus_oeffnet_Kundenbuchungen()
        Buche(9)
        JalneVo.My.MySettings.Default.Handelskassenmodus = True
        ProgrammSettings.Handelskassenmodus = True
        ue.Show()
        Assert.Equal("Kunde Buchung 1", ue.btn_plan1.Text)
        Assert.Equal("Kunde Buchung 9", ue.btn_Tischnummern.Text)
        Assert.Contains(ue.ListBox_Tische.Items.Cast(Of String), Function(z) z.StartsWith("0009 | "))
        Dim offen = 0
        BeimZeigenSchliessen(Formulare.frm_buchen, Sub() offen = Tischnummer)
        ' In till mode, plan button 3 opens customer booking 3 directly in frm_buchen.
        ue.btn_plan3.PerformClick()
        Assert.Equal(3, offen)
        ProgrammSettings.Handelskassenmodus = False
        ue.Close()
    End Sub
End Class
