<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

' Antwortet auf jede Anfrage mit der nächsten vorgegebenen Antwort (leer = Verbindung ungelesen trennen).
Public Class AntwortServer
    Implements IDisposable
    ''' <summary>
    ''' Port 0 lets the system choose a free port; it is read back after Start to redirect the
    ''' client.
    ''' </summary>
    Private ReadOnly listener As New TcpListener(IPAddress.Loopback, 0)
    ''' <summary>
    ''' One entry per accepted connection, empty when the connection is dropped unread; written
    ''' under SyncLock from the server thread.
    ''' </summary>
    Public ReadOnly Anfragen As New List(Of String)
    ''' <summary>
    ''' Request and answer are converted with code page 1252, so umlauts such as in "Gerät
    ''' unbekannt" travel as single bytes.
    ''' </summary>
    Private Shared ReadOnly Cp1252 As System.Text.Encoding = System.Text.Encoding.GetEncoding(1252)
    Public Sub New(ParamArray antworten As String())
        listener.Start()
        Dim t As New Threading.Thread(
            Sub()
                Try
                    For i = 0 To Integer.MaxValue
                        Dim c As Socket = listener.AcceptSocket()
                        ' Math.Min repeats the last answer for all later connections: with ("")
                        ' every attempt is dropped, and with two answers the third connection
                        ' onward gets the second one.
                        Dim a = antworten(Math.Min(i, antworten.Length - 1)), anfrage = "", buf(65535) As Byte, n As Integer
                        If a = "" Then
                            ' ungelesen hart trennen: der Client bekommt "Connection reset by peer"
                            Threading.Thread.Sleep(200)
                            ' Linger on with zero timeout makes Close send a reset instead of an
                            ' orderly shutdown.
                            c.LingerState = New LingerOption(True, 0)
                            SyncLock Anfragen : Anfragen.Add(anfrage) : End SyncLock
                        Else
                            ' Reads until the client closes (n = 0) or the collected text ends
                            ' with the terminator "|#", so a request split over several receives
                            ' is joined first.
                            Do
                                n = c.Receive(buf)
                                anfrage &= Cp1252.GetString(buf, 0, n)
                            Loop Until n = 0 OrElse anfrage.EndsWith("|#")
                            SyncLock Anfragen : Anfragen.Add(anfrage) : End SyncLock
                            ' The answer is sent as given; an answer without "|#" is followed by
                            ' Close, so the client sees the connection end before the terminator.
                            c.Send(Cp1252.GetBytes(a))
                        End If
                        c.Close()
                    Next
                Catch
                End Try
            End Sub)
        ' Background, so a thread still waiting in AcceptSocket does not keep the test process
        ' alive.
        t.IsBackground = True
        t.Start()
        ' Every later TCPSenden call goes to this listener until another server or Verbinde sets
        ' the settings again.
        ProgrammSettings.Serveradresse = "127.0.0.1"
        ProgrammSettings.Portnummer = CType(listener.LocalEndpoint, IPEndPoint).Port
        ProgrammSettings.TCPTimeout = 6
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Only stops listening; the settings keep pointing at this port.
        listener.Stop()
    End Sub
End Class

Public Class ModulTests
    Private Shared Function D(ParamArray felder As Object()) As String
        ' Every field is followed by a tab, e.g. D(1, "a") gives "1<Tab>a<Tab>", so several D
        ' calls chain into consecutive records and the tab count equals the field count.
        Return String.Join(vbTab, felder) & vbTab
    End Function

    <Fact>
    Public Sub Antwort_wird_in_Empfangsdaten_zerlegt()
        EmpfangeneDatenAufteilen("#TABLET01|CMD_USERLOGIN|OK|USER=2|VALUE=7|DATA=a" & vbTab & "b|#")
        Assert.True(Empfangsdaten.IstOk)
        Assert.Equal(2, Empfangsdaten.USER)
        Assert.Equal("7", Empfangsdaten.VALUE)
        Assert.Equal("USERLOGIN", Empfangsdaten.CMD)
        Assert.Equal("a" & vbTab & "b", Empfangsdaten.DATA)
        Assert.Equal("", Empfangsdaten.Fehlermeldung)
        ' The second parse must clear USER and DATA left from the first one and take the text
        ' after "ERROR=" as Fehlermeldung.
        EmpfangeneDatenAufteilen("#TABLET01|CMD_OPENTABLE|ERROR=Tisch wird auf DEVICE02 bearbeitet|#")
        Assert.Equal("Tisch wird auf DEVICE02 bearbeitet", Empfangsdaten.Fehlermeldung)
        Assert.False(Empfangsdaten.IstOk)
        Assert.Equal(0, Empfangsdaten.USER)
        Assert.Equal("", Empfangsdaten.DATA)
        ' ein Schlüssel an Stelle 0 gilt als nicht vorhanden
        Assert.Equal("", ErmittlePDAValue("VALUE=3|#"))
        Assert.Equal(5, ErmittlePDADestinationTable("#X|DESTTABLE=5|#"))
    End Sub

    <Fact>
    Public Sub TCPSenden_ohne_Kasse_und_mit_falscher_Adresse()
        ' Reserves a free port and releases it at once, so the connection attempt is refused.
        Dim frei As New TcpListener(IPAddress.Loopback, 0)
        frei.Start()
        ProgrammSettings.Portnummer = CType(frei.LocalEndpoint, IPEndPoint).Port
        frei.Stop()
        ProgrammSettings.Serveradresse = "127.0.0.1"
        ProgrammSettings.ZweimalVersuchen = True
        Assert.Equal("COMFEHLER", TCPSenden("#TABLET01|CMD_CONNECTIONTEST|#"))
        Assert.Equal("Kasse ist nicht erreichbar", GlobalCommError)
        ' A host name instead of an IP address yields its own GlobalCommError text, distinct from
        ' the refused connection.
        ProgrammSettings.Serveradresse = "kasse.local"
        Assert.Equal("COMFEHLER", TCPSenden("#TABLET01|CMD_CONNECTIONTEST|#"))
        Assert.Equal("IP-Adresse kasse.local ist nicht inkorrekt!", GlobalCommError)
        ProgrammSettings.ZweimalVersuchen = False
    End Sub

    <Fact>
    Public Sub TCPSenden_versucht_bei_beschaeftigter_Kasse_dreimal()
        Using server As New AntwortServer("")
            ProgrammSettings.ZweimalVersuchen = True
            Assert.Equal("COMFEHLER", TCPSenden("#TABLET01|CMD_CONNECTIONTEST|#"))
            ' Reset before the asserts, so a failing assert does not leave retries on for later
            ' tests.
            ProgrammSettings.ZweimalVersuchen = False
            Assert.Equal("Kasse ist beschäftigt", GlobalCommError)
            ' ZweimalVersuchen gives one first attempt and two repeats, and each reset connection
            ' is recorded once.
            Assert.Equal(3, server.Anfragen.Count)
        End Using
    End Sub

    <Fact>
    Public Sub TCPSenden_meldet_eine_vor_dem_Ende_getrennte_Antwort()
        Using server As New AntwortServer("#TABLET01|CMD_CONNECTIONTEST|OK")
            ProgrammSettings.ZweimalVersuchen = False
            Dim ergebnis As String = Nothing
            ' Run on its own thread so that a TCPSenden waiting forever fails the Join after ten
            ' seconds instead of blocking the test run.
            Dim t As New Threading.Thread(Sub() ergebnis = TCPSenden("#TABLET01|CMD_CONNECTIONTEST|#")) With {.IsBackground = True}
            t.Start()
            Assert.True(t.Join(10000), "TCPSenden hängt")
            Assert.Equal("COMFEHLER", ergebnis)
            Assert.Equal("Kasse ist beschäftigt", GlobalCommError)
        End Using
    End Sub

    <Fact>
    Public Sub Demoentscheidung_in_LadeSettingsTCP()
        Using server As New AntwortServer(
            "#TABLET01|CMD_LOADSETTINGS|OK|DATA=" & D("KasseRevisionsnummer", "004", "KasseVollversion", "False", "MobileDeviceLizensiert", "True", "TischplanName1", "Terrasse", "SplittTouchEbene", "3") & "|#",
            "#TABLET01|CMD_LOADSETTINGS|OK|DATA=" & D("KasseVollversion", "True", "MobileDeviceLizensiert", "True") & "|#")
            ProgrammSettings.GeraeteID = "TABLET01"
            BatterieStand = PruefeBatteriestand()
            Assert.Equal(101, BatterieStand)
            ' An empty string means success; the request has to carry VALUE=TABLETDEMO and the
            ' hardware ID as DATA.
            Assert.Equal("", LadeSettingsTCP())
            Assert.Contains("|CMD_LOADSETTINGS|VALUE=TABLETDEMO|", server.Anfragen(0))
            Assert.EndsWith("|DATA=" & DeviceHardwareID() & "|#", server.Anfragen(0))
            Assert.False(TabletLizenzAufKasseVollversion)
            Assert.False(NichtZugelassen)
            Assert.Equal("Terrasse", Tischplanname(1))
            ' TischplanName2 is missing from the data, so the name "Tischplan 2" stays.
            Assert.Equal("Tischplan 2", Tischplanname(2))
            Assert.Equal(3, SplittTouchEbene)
            ' falsche Bildschirmauflösung nimmt auch eine Vollversion der Kasse zurück
            Bildschirmaufloesungfalsch = True
            Assert.Equal("", LadeSettingsTCP())
            Bildschirmaufloesungfalsch = False
            Assert.False(TabletLizenzAufKasseVollversion)
        End Using
    End Sub

    <Fact>
    Public Sub Lader_lesen_ihre_Datensaetze()
        ' Answers go out by connection order, not by command, so the loaders below must be called
        ' in exactly this order, and Anfragen(8) is the SendTable request.
        Using server As New AntwortServer(
            "#T|CMD_GETTABLELIST|OK|DATA=" & D(5, 7, (12.5).ToString(), "Fenster", "True", "True") & "|#",
            "#T|CMD_LOADTABLEPLAN|OK|DATA=" & D(10, 20, 30, 40, 5, -32768, -1, "") & D(0, 0, 10, 10, 0, -1, -1, "PFEIL RECHTS") & "|#",
            "#T|CMD_GETTOUCHEBENEN|OK|DATA=" & D("Getränke", 1, "Speisen", 2) & "|#",
            "#T|CMD_GETTOUCHBUTTONS|OK|DATA=" & D(19, "Bier", "100", 0, "", "False", "True", 1, 0, -256) & "|#",
            "#T|CMD_GETITEMLIST|OK|VALUE=1|DATA=" & D("100", "Bier", "2", "1", "", (3.5).ToString(), 4, 0, 0, 0, 0, 20, 20, 20, 20, 20, 20, "False", "False", "False", "Gluten", "101,102", "", "False", "Schank", "", "True", "9001") & "|#",
            "#T|CMD_GETPREISEBENEN|OK|DATA=" & D(1, "Happy Hour", 5, 10, "HH ", "", 0, 0, 0) & D(1000, "zu groß", 0, 0, "", "", 0, 0, 0) & "|#",
            "#T|CMD_GETZAHLARTEN|OK|DATA=" & D(5, "Zimmer", "Z", "True", "False", "") & "|#",
            "#T|CMD_OPENTABLE|OK|VALUE=0|DATA=" & D(1, "100", "Bier", "", (3.5).ToString(), 2, "2", 1, -1, "1", 20, 0, 2, "Schank", "", "False", "False", (3.5).ToString()) & "|#",
            "#T|CMD_SENDTABLE|OK|#")
            Assert.Equal("", LadeAlleTischeTCP())
            Assert.Equal(7, Tischliste(5).Bediener)
            Assert.Equal(12.5, Tischliste(5).Summe)
            Assert.Equal("Fenster", Tischliste(5).Name)
            Assert.True(Tischliste(5).belegt)
            Assert.Equal(1, MaxTischAnzahlLoaded)
            Assert.Equal("", LoadTischplan(1))
            Assert.Equal(5, TischplanElemente(1).Tischnummer)
            Assert.Equal(Color.FromArgb(-32768), TischplanElemente(1).Color)
            Assert.Equal("PFEIL RECHTS", TischplanElemente(2).BackgroundImageBeschreibung)
            ' Only two plan records were sent, so element 3 stays inactive.
            Assert.False(TischplanElemente(3).Aktiv)
            Assert.Equal("", LoadTouchEbenenTCP())
            Assert.Equal("Speisen", PDAEbenen(MenueEbenen(2)).EbeneName)
            Assert.Equal("", LoadTouchTastenTCP())
            Assert.Equal("Bier", PDAFlexXTasten(19).Tastenbeschriftung)
            Assert.Equal(2, PDAFlexXTasten(19).Zielebene)
            Assert.Equal(1.0, PDAFlexXTasten(19).Menge)
            Assert.True(PDAFlexXTasten(19).DoppeltGrosseTasten)
            Assert.Equal("", LoadArtikelTCP())
            Assert.Equal(1, MaxArtikelAnzahlLoaded)
            Assert.Equal(3.5, Artikelliste(1).Preis1)
            Assert.Equal("101,102", Artikelliste(1).Folgeartikel)
            Assert.Equal("9001", Artikelliste(1).EAN)
            Assert.True(Artikelliste(1).LagerstandAufTaste)
            ' The second record, with index 1000, must not make the load fail; only record 1 is
            ' checked.
            Assert.Equal("", LoadPreisebenenTCP())
            Assert.Equal(5, Preisebenen(1).Berechnung)
            Assert.Equal("HH ", Preisebenen(1).Prefix)
            Assert.Equal("", LoadZahlartenTCP())
            Assert.True(Zahlungsarten(5).aufZimmer)
            Assert.Equal("Zimmer", Zahlungsarten(5).Bezeichnung)
            Assert.Equal("", Opentable(3))
            Assert.Equal(1, MaxArtikelAufTischLoaded)
            Assert.Equal("Bier", TischArtikelListe(1).Bezeichnung)
            Assert.Equal(-1, TischArtikelListe(1).InterneSubID)
            ' SendTable schickt alle Zeilen bis MaxArtikelAufTischEver, 19 Felder je Zeile
            TischArtikelListe(2) = TischArtikelListe(1)
            TischArtikelListe(2).InterneID = 2
            Assert.Equal("", SendTable(3))
            Dim daten = server.Anfragen(8).Split({"|DATA="}, StringSplitOptions.None)(1)
            ' D ends every field with a tab, so two lines of 19 fields give 38 tabs, and Split
            ' yields 39 parts.
            Assert.Equal(2 * 19, daten.Split(vbTab).Length - 1)
            Assert.StartsWith("1" & vbTab & "100" & vbTab & "Bier", daten)
        End Using
    End Sub
End Class
