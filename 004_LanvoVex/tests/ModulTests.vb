' The module routines the jobs rest on: reply parsing, the loaders' record layouts, the demo decision and
' TCPSenden's error paths.
Public Class ModulTests
    Implements IClassFixture(Of KasseFixture)
    ''' <summary>
    ''' Fixture register shared by the class. Its Port is what the settings point at, and
    ''' WarteAufAusgabe waits for a line it has printed.
    ''' </summary>
    Private ReadOnly Kasse As KasseStandIn

    ''' <summary>
    ''' xUnit builds a new instance for every test, so this resets the global settings each time.
    ''' Tests that move the address or port, as TCPSenden_Fehlerwege does, therefore cannot leak
    ''' into the next test.
    ''' </summary>
    Public Sub New(f As KasseFixture)
        Kasse = f.Kasse
        ProgrammSettings = New Einstellungen With {.GeraeteID = "TABLET01", .Serveradresse = "127.0.0.1", .Portnummer = Kasse.Port, .TCPTimeout = 10}
        KommunikationsHinweis = False
        DeviceHardwareID = ErmittleDeviceHardwareID()   ' as the main form's Load sets it
        ' The login reply has to be split into Empfangsdaten first, because
        ' HoleBedienerInfosAusXMLDaten reads the operator data from its DATA field.
        EmpfangeneDatenAufteilen(TCPSenden("#TABLET01|CMD_USERLOGIN|VALUE=1111|#"))
        HoleBedienerInfosAusXMLDaten(Empfangsdaten.DATA)
    End Sub

    ''' <summary>
    ''' Binding port 0 lets the system pick a free port. Stopping the listener at once leaves that
    ''' port with nothing behind it, so connects there are refused.
    ''' </summary>
    Private Shared Function FreierPort() As Integer
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start() : FreierPort = CType(l.LocalEndpoint, Net.IPEndPoint).Port : l.Stop()
    End Function

    <Fact>
    Public Sub Antwort_wird_in_ihre_Felder_zerlegt()
        ' A frame runs from '#' through the device, the CMD_ name, OK and KEY=value fields to
        ' '|#'. Here CMD_BILLING yields CMD "BILLING", OK leaves Fehlermeldung empty, and the tab
        ' inside DATA survives the split.
        EmpfangeneDatenAufteilen("#TABLET01|CMD_BILLING|OK|VALUE=3|USER=7|USERNAME=Anna|DESTTABLE=14|PAYMENT_METHODE=5|DATA=a" & vbTab & "b|#")
        Assert.Equal({"", "BILLING", "3", "Anna", "5", "a" & vbTab & "b"}, {Empfangsdaten.Fehlermeldung, Empfangsdaten.CMD, Empfangsdaten.VALUE, Empfangsdaten.USERNAME, Empfangsdaten.PAYMENT_METHODE, Empfangsdaten.DATA})
        Assert.True(Empfangsdaten.IstOk)
        Assert.Equal({7, 14}, {Empfangsdaten.USER, Empfangsdaten.DESTTABLE})
        ' An ERROR= field becomes Fehlermeldung and clears IstOk. DATA, VALUE and PAYMENT_METHODE
        ' then read "", "" and "0", so each call replaces the previous frame's values instead of
        ' keeping the BILLING ones.
        EmpfangeneDatenAufteilen("#TABLET01|CMD_OPENTABLE|ERROR=Tisch wird auf DEVICE02 bearbeitet|#")
        Assert.Equal("Tisch wird auf DEVICE02 bearbeitet", Empfangsdaten.Fehlermeldung)
        Assert.False(Empfangsdaten.IstOk)
        Assert.Equal({"", "", "0"}, {Empfangsdaten.DATA, Empfangsdaten.VALUE, Empfangsdaten.PAYMENT_METHODE})
    End Sub

    <Fact>
    Public Sub Einstellungen_Plan_Ebenen_Tasten_Artikel_Preisebenen_Zahlarten_Zimmer()
        ' Each loader returns "" on success and fills global arrays whose checked entries start at
        ' index 1, hence the Skip(1).
        Assert.Equal("", LadeSettingsTCP())
        Assert.Equal({"Gaststube", "Terrasse", "Saal", "Extra"}, Tischplanname.Skip(1).ToArray())
        Assert.Equal(4, SplittTouchEbene)
        Assert.False(NichtZugelassen)
        Assert.Equal("", LoadTischplan(1))
        ' Element 13 carries Tischnummer 0 together with a colour and a background description.
        ' Element 17 exists but is inactive.
        Assert.Equal({10, 200, 275, 30, 0}, {TischplanElemente(13).links, TischplanElemente(3).links, TischplanElemente(13).breite, TischplanElemente(13).hoehe, TischplanElemente(13).Tischnummer})
        Assert.Equal(Color.FromArgb(-32768).ToArgb(), TischplanElemente(13).Color.ToArgb())
        Assert.Equal("Schank", TischplanElemente(13).BackgroundImageBeschreibung)
        Assert.False(TischplanElemente(17).Aktiv)
        Assert.Equal("", LoadTouchEbenenTCP())
        Assert.Equal({1, 2, 3, 4}, MenueEbenen.Skip(1).ToArray())
        Assert.Equal("Beilagen", PDAEbenen(5).EbeneName)
        Assert.Equal("", LoadTouchTastenTCP())
        ' Key 10 books A140 with quantity 2 and no target level. Key 11 is double size, key 12
        ' switches to level 2, and index 2 * 18 + 15 = 51 is restricted to managers.
        With PDAFlexXTasten(10)
            Assert.Equal({"2 Schnaps", "A140", ""}, {.Tastenbeschriftung, .Artikelnummer, .Funktionsunterart})
            Assert.Equal({0, 0, 2}, {.Funktionsart, .Zielebene, CInt(.Menge)})
            Assert.Equal(Color.FromArgb(-256).ToArgb(), .Farbe.ToArgb())
        End With
        Assert.True(PDAFlexXTasten(11).DoppeltGrosseTasten)
        Assert.Equal(2, PDAFlexXTasten(12).Zielebene)
        Assert.True(PDAFlexXTasten(2 * 18 + 15).nurManager)
        Assert.Equal("", LoadArtikelTCP())
        Assert.Equal(25, MaxArtikelAnzahlLoaded)
        With Artikelliste(1)
            Assert.Equal({"A100", "Bier 0,5", "1", "A", "Schank", "9001234000017"}, {.Artikelnummer, .Artikelbezeichnung, .Artikelgruppe, .AllergeneInfo, .Bondrucker1, .EAN})
            Assert.Equal({4.2, 3.0, 4.5, 20.0}, {.Preis1, .Preis2, .Preis3, .Steuer1})
        End With
        Assert.Equal("", LoadPreisebenenTCP())
        With Preisebenen(1)
            Assert.Equal({1, 5, 1, 0}, {.Nummer, .Berechnung, .Gueltigkeit, .Artikelgruppe})
            Assert.Equal({"Happy Hour", "HH"}, {.Bezeichnung, .Prefix})
            Assert.Equal(20.0, .Prozentabzug)
        End With
        Assert.Equal("(Personal)", Preisebenen(2).Suffix)
        Assert.Equal("", LoadZahlartenTCP())
        Assert.True(Zahlungsarten(4).aufZimmer)
        Assert.True(Zahlungsarten(5).variableProzente)
        Assert.Equal({"Karte", "Bankomat", "Kundenkarte"}, {Zahlungsarten(3).Bezeichnung, Zahlungsarten(3).Zahlungsterminal, Zahlungsarten(6).Zahlungsterminal})
        ' GetRooms returns the room count as text, "1" here, not the empty success string the
        ' loaders use.
        Assert.Equal("1", GetRooms())
        Assert.Equal({"4711", "Müller Hans", "101"}, {Zimmer(1).Buchungsnummer, Zimmer(1).Gastname, Zimmer(1).Zimmernummer})
    End Sub

    <Fact>
    Public Sub Tisch_senden_oeffnen_Ferndisplay_und_Lagerstand()
        ' Table 16 starts empty, so the rows are filled by hand. The second row has Modifyer set
        ' and InterneSubID 1, the InterneID of the first row, whose own InterneSubID is -1.
        Assert.Equal("", Opentable(16))
        Assert.Equal(0, MaxArtikelAufTischLoaded)
        TischArtikelListe(1) = New TischArtikel With {.Artikelnummer = "A201", .Bezeichnung = "Schnitzel", .Zusatztext = "gut", .Preis = 12.5, .Menge = 2,
            .Artikelgruppe = "4", .InterneID = 1, .InterneSubID = -1, .Speisenfolge = "Hauptgang", .Steuer = 10, .Untertisch = 3, .Drucker1 = "Kueche", .Normalpreis = 12.5}
        TischArtikelListe(2) = New TischArtikel With {.Artikelnummer = "M10", .Bezeichnung = "mit Zwiebel", .Preis = 0.5, .Menge = 2,
            .Artikelgruppe = "5", .InterneID = 2, .InterneSubID = 1, .Steuer = 10, .Untertisch = 3, .Modifyer = True}
        ' SendTable books both rows, and the register's journal line names table 16 and place 3,
        ' matching Untertisch.
        Assert.Equal("", SendTable(16))
        Assert.True(Kasse.WarteAufAusgabe("Journal Tisch 16 Platz 3"))
        ' Reopening loads both booked rows back, and MengeSchonGebucht now equals Menge 2.
        Assert.Equal("", Opentable(16))
        Assert.Equal(2, MaxArtikelAufTischLoaded)
        With TischArtikelListe(1)
            Assert.Equal({"A201", "Schnitzel", "gut", "4", "Hauptgang", "Kueche"}, {.Artikelnummer, .Bezeichnung, .Zusatztext, .Artikelgruppe, .Speisenfolge, .Drucker1})
            Assert.Equal({12.5, 2, 10, 2, 12.5}, {.Preis, .Menge, .Steuer, .MengeSchonGebucht, .Normalpreis})
            Assert.Equal({1, -1, 3}, {.InterneID, .InterneSubID, .Untertisch})
        End With
        Assert.True(TischArtikelListe(2).Modifyer)
        Assert.Equal(1, TischArtikelListe(2).InterneSubID)
        ' Value "0" hands the table lock back, as the DEVICE02 step at the end of
        ' TCPSenden_Fehlerwege does.
        Assert.Equal("", SperreTisch(16, "0"))

        ' The remote display text is quantity, " x ", name. Setting Abruf before
        ' SendFerndisplayTCP makes the register report the call-off for printer Kueche.
        Assert.Equal("", GetFernDisplayTCP(16))
        Assert.Equal("2 x Schnitzel", Ferndisplay(1).Bezeichnung)
        Assert.False(Ferndisplay(1).Abruf)
        Ferndisplay(1).Abruf = True
        Assert.Equal("", SendFerndisplayTCP())
        Assert.True(Kasse.WarteAufAusgabe("Ferndisplay Kueche: Tisch 16 2 x Schnitzel abgerufen"))
        Assert.Equal(28.0, GetLagerStand("A201"))
    End Sub

    <Fact>
    Public Sub Demoentscheidung_ohne_Akku_ohne_Dongle_ohne_Tabletlizenz()
        ' Without a battery PruefeBatteriestand returns 101 and also stores it in GlobalBatStand.
        Assert.Equal(101, PruefeBatteriestand())
        Assert.Equal(101, GlobalBatStand)
        Assert.True(PruefeDongle())
        ' The flag is set by hand before loading, so the False afterwards shows that
        ' LadeSettingsTCP overwrites it from the register's reply.
        TabletLizenzAufKasseVollversion = True
        Assert.Equal("", LadeSettingsTCP())
        Assert.False(TabletLizenzAufKasseVollversion)
    End Sub

    <Fact>
    Public Sub TCPSenden_Fehlerwege()
        ' A host name instead of a dotted address gives COMFEHLER, and GlobalCommError names the
        ' rejected value.
        ProgrammSettings.Serveradresse = "kasse"
        Assert.Equal("COMFEHLER", TCPSenden("#TABLET01|CMD_CONNECTIONTEST|#"))
        Assert.Equal("IP-Adresse kasse ist nicht inkorrekt!", GlobalCommError)
        ProgrammSettings.Serveradresse = "127.0.0.1"

        ' A refused port makes LadeAlleTischeTCP return the unreachable text even with
        ' ZweimalVersuchen set. GetLagerStand then falls back to 0.0.
        ProgrammSettings.Portnummer = FreierPort()
        ProgrammSettings.ZweimalVersuchen = True
        Assert.Equal("Kasse ist nicht erreichbar", LadeAlleTischeTCP())
        Assert.Equal(0.0, GetLagerStand("A201"))

        ' a register that takes the request and resets the connection: busy, retried up to three times
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        ProgrammSettings.Portnummer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        Dim versuche = 0
        Dim server As New Threading.Thread(Sub()
                                               Try
                                                   Do
                                                       ' Each accepted connection counts one attempt. The
                                                       ' loop ends when l.Stop makes AcceptSocket throw,
                                                       ' which the empty Catch swallows so Join can return.
                                                       Dim c = l.AcceptSocket()
                                                       versuche += 1
                                                       c.Receive(New Byte(1023) {})
                                                       ' Linger on with timeout 0 makes Close send a reset
                                                       ' instead of a normal shutdown, which the client
                                                       ' must read as a busy register.
                                                       c.LingerState = New Net.Sockets.LingerOption(True, 0)
                                                       c.Close()
                                                   Loop
                                               Catch
                                               End Try
                                           End Sub)
        server.Start()
        Assert.Equal("COMFEHLER", TCPSenden("#TABLET01|CMD_CONNECTIONTEST|#"))
        Assert.Equal("Kasse ist beschäftigt", GlobalCommError)
        Assert.Equal(3, versuche)
        l.Stop()
        server.Join()

        ' a register that answers without the end marker and closes: a failed attempt, not an endless read
        l = New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        ProgrammSettings.Portnummer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        ProgrammSettings.ZweimalVersuchen = False
        server = New Threading.Thread(Sub()
                                          Dim c = l.AcceptSocket()
                                          c.Receive(New Byte(1023) {})
                                          ' The reply lacks the closing '|#', and the Close that
                                          ' follows ends the stream, so the reader has to stop at
                                          ' end of stream.
                                          c.Send(Text.Encoding.ASCII.GetBytes("#TABLET01|CMD_CONNECTIONTEST|OK"))
                                          c.Close()
                                      End Sub)
        server.Start()
        ' Running TCPSenden on a task lets Wait(5000) fail the test if the read never returns,
        ' instead of blocking the whole run.
        Dim senden = Threading.Tasks.Task.Run(Function() TCPSenden("#TABLET01|CMD_CONNECTIONTEST|#"))
        Assert.True(senden.Wait(5000))
        Assert.Equal("COMFEHLER", senden.Result)
        l.Stop()
        ProgrammSettings.Portnummer = Kasse.Port

        ' an error the register reports is handed on by the loader
        TCPSenden("#DEVICE02|CMD_OPENTABLE|USER=2|TABLE=17|#")
        ' The raw frame has DEVICE02 open table 17 first. This open is therefore refused, and
        ' Opentable returns the register's error text naming DEVICE02.
        Assert.Contains("DEVICE02", Opentable(17))
        ' Releasing DEVICE02's lock keeps table 17 free for the fixture register's later requests.
        TCPSenden("#DEVICE02|CMD_LOCKTABLE|USER=2|TABLE=17|VALUE=0|#")
    End Sub
End Class
