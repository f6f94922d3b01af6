' Kasse: a stand-in for the main cash register's TCP server, which the clients 002_LannoZa, 003_JalneVo and
' 004_LanvoVex talk to and which can't be had here. It speaks the protocol the clients' own code implies:
' one request "#<device>|CMD_<name>|KEY=value|...|DATA=...|#" per connection (complete at its closing "|#"),
' code page 1252, one reply "#...|#" per request (ERROR=<text> for anything it can't do), records in DATA
' separated by TAB, numbers in the current culture. Its data (users, tables, plans, touch keys, articles, ...)
' come from a text file (Kassendaten.txt, described there); bookings, locks, bills and stock live in memory.
' The journal, info prints and receipts, standing in for the register's printers, go to the console.
' Start: mono Kasse.exe <port> [<data file>]   (listens on 127.0.0.1:<port> only)
Module mdl_Kasse
    Class Tisch
        Public Nr As Integer, Name As String = "", Stammgast As Boolean, Bediener As Integer
        Public SperrGeraet As String = "", Zeilen As New List(Of String()) ' the 18 OPENTABLE fields + picture name
        Function Summe() As Double
            Dim s As Double = 0
            For Each z In Zeilen : s += Zahl(z(5)) * Zahl(z(4)) : Next
            Return Math.Round(s, 2)
        End Function
        Function Belegt() As Boolean
            Return Zeilen.Exists(Function(z) Zahl(z(5)) <> 0)
        End Function
    End Class

    Class Anzeige ' an entry on a remote display (kitchen monitor)
        Public ReserveID As Long, Tisch As Integer, Buchungsnummer, PLU, Bezeichnung, Kennung As String, Abruf As Boolean
    End Class

    Class Anfrage
        Public Geraet As String = "", Cmd As String = "", Daten As String = Nothing, Felder As New Dictionary(Of String, String)
        Function F(k As String) As String
            Return If(Felder.ContainsKey(k), Felder(k), "")
        End Function
        Function N(k As String) As Integer
            Dim i As Integer
            If Not Integer.TryParse(F(k), i) Then Throw New Exception("Feld " & k & " fehlt oder ist keine Zahl")
            Return i
        End Function
    End Class

    Const Kommandos As String = " CONNECTIONTEST CONNTESTPING KEEPALIVEPING USERLOGIN LOADSETTINGS GETTABLELIST LOADTABLEPLAN GETTOUCHEBENEN GETTOUCHBUTTONS GETITEMLIST GETPREISEBENEN GETZAHLARTEN GETROOMS GETLAGERSTAND OPENTABLE SENDTABLE LOCKTABLE UNLOCKALLTABLES INFOPRINT BILLING SWITCHTABLE GETFERNDISPLAY SENDFERNDISPLAY PICTURE GETTIME "
    ReadOnly Sperre As New Object
    ReadOnly Saetze As New Dictionary(Of String, List(Of String()))
    ReadOnly Hardware As New HashSet(Of String)
    ReadOnly Tische As New SortedDictionary(Of Integer, Tisch)
    ReadOnly Lager As New Dictionary(Of String, Double)
    ReadOnly Anzeigen As New List(Of Anzeige)
    ReadOnly Bilder As New Dictionary(Of String, Byte())
    ReadOnly ZimmerSaldo As New Dictionary(Of String, Double)
    ReadOnly Neuigkeit As New Dictionary(Of String, Boolean) ' per device: news for KEEPALIVEPING
    Dim LetzteReserveID As Long, LetzteRechnung As Integer

    Sub Main(args As String())
        Console.SetOut(New StreamWriter(Console.OpenStandardOutput(), New UTF8Encoding(False)) With {.AutoFlush = True})
        If args.Length < 1 Then Console.WriteLine("Aufruf: mono Kasse.exe <port> [<Datendatei>]") : Environment.Exit(1)
        Dim port = Integer.Parse(args(0))
        Laden(If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Kassendaten.txt")))
        Dim horcher As New TcpListener(IPAddress.Loopback, port)
        horcher.Start()
        Console.WriteLine("Kasse bereit auf 127.0.0.1:" & port)
        Do
            Dim c = horcher.AcceptTcpClient()
            Dim th As New Thread(Sub() Verbindung(c)) With {.IsBackground = True}
            th.Start()
        Loop
    End Sub

    Sub Laden(datei As String)
        Dim nr = 0
        For Each l In File.ReadAllLines(datei, Encoding.UTF8)
            nr += 1
            If l.Trim() = "" OrElse l.StartsWith("'") Then Continue For
            Dim f = l.TrimEnd(ChrW(13)).Split(ChrW(9))
            Dim s(29) As String
            For i = 1 To Math.Min(f.Length - 1, 30) : s(i - 1) = f(i) : Next
            If Not Saetze.ContainsKey(f(0)) Then Saetze(f(0)) = New List(Of String())
            Saetze(f(0)).Add(s)
        Next
        For Each s In Liste("HARDWARE") : Hardware.Add(s(0).Trim()) : Next
        For Each s In Liste("TISCHE")
            For i = 1 To CInt(s(0)) : Tische(i) = New Tisch With {.Nr = i} : Next
        Next
        For Each s In Liste("TISCH") : Tische(CInt(s(0))).Name = s(1) : Next
        For Each s In Liste("STAMMGAST") : Tische(CInt(s(0))) = New Tisch With {.Nr = CInt(s(0)), .Name = s(1), .Stammgast = True} : Next
        For Each s In Liste("ARTIKEL") : Lager(s(0)) = D(s(28)) : Next
    End Sub

    Function Liste(art As String) As List(Of String())
        Return If(Saetze.ContainsKey(art), Saetze(art), New List(Of String()))
    End Function

    Sub Verbindung(c As TcpClient)
        Dim cp = Encoding.GetEncoding(1252)
        Try
            Using c
                c.ReceiveTimeout = 60000
                Dim st = c.GetStream(), puffer As New MemoryStream(), b(8191) As Byte
                Do ' the request is complete at its closing "|#"; the client never closes its side first
                    Dim n = st.Read(b, 0, b.Length)
                    If n <= 0 Then Exit Do
                    puffer.Write(b, 0, n)
                    Dim p = puffer.GetBuffer(), len = CInt(puffer.Length)
                    If len >= 2 AndAlso p(len - 2) = 124 AndAlso p(len - 1) = 35 Then Exit Do
                Loop
                Dim antwort As String
                SyncLock Sperre
                    antwort = Bearbeite(cp.GetString(puffer.ToArray()))
                End SyncLock
                Dim a = cp.GetBytes(antwort)
                st.Write(a, 0, a.Length)
            End Using
        Catch ex As Exception
            Console.WriteLine("Verbindungsfehler: " & ex.Message)
        End Try
    End Sub

    Function Zerlege(t As String) As Anfrage
        If Not (t.StartsWith("#") AndAlso t.EndsWith("|#")) Then Throw New Exception("Anfrage unvollständig")
        Dim r As New Anfrage
        t = t.Substring(1, t.Length - 3)
        Dim i = t.IndexOf("|DATA=")
        If i >= 0 Then r.Daten = t.Substring(i + 6) : t = t.Substring(0, i)
        Dim teile = t.Split("|"c)
        r.Geraet = teile(0)
        For Each s In teile.Skip(1)
            If s.StartsWith("CMD_") AndAlso r.Cmd = "" Then
                r.Cmd = s.Substring(4)
            ElseIf s.Contains("=") Then
                r.Felder(s.Substring(0, s.IndexOf("="))) = s.Substring(s.IndexOf("=") + 1)
            End If
        Next
        Return r
    End Function

    Function Bearbeite(text As String) As String
        Dim r As Anfrage = Nothing
        Try
            r = Zerlege(text)
            If Not Neuigkeit.ContainsKey(r.Geraet) Then Neuigkeit(r.Geraet) = False
            Return Ausfuehren(r)
        Catch ex As Exception
            Dim m = Feld(If(ex.Message = "", "Fehler", ex.Message)).Replace("OK", "Ok")
            Dim cmd = If(r IsNot Nothing AndAlso Kommandos.Contains(" " & r.Cmd & " "), r.Cmd, "")
            Console.WriteLine("Fehler" & If(r Is Nothing, "", " " & r.Geraet & " " & r.Cmd) & ": " & m)
            Return "#" & If(cmd = "", "", "CMD_" & cmd & "|") & "ERROR=" & m & "|#"
        End Try
    End Function

    ' Success: "#<device>|CMD_<name>|OK|<header fields>DATA=<records>|#", DATA last and only when given.
    Function Ok(r As Anfrage, Optional kopf As String = "", Optional daten As String = Nothing) As String
        Return "#" & r.Geraet & "|CMD_" & r.Cmd & "|OK|" & kopf & If(daten Is Nothing, "", "DATA=" & daten & "|") & "#"
    End Function

    Function Ausfuehren(r As Anfrage) As String
        Dim sb As New StringBuilder()
        Select Case r.Cmd
            Case "CONNECTIONTEST"
                Return Ok(r)
            Case "CONNTESTPING"
                Return Ok(r, , New String("X"c, 4096))
            Case "KEEPALIVEPING"
                Dim neu = Neuigkeit(r.Geraet)
                Neuigkeit(r.Geraet) = False
                Return Ok(r, "VALUE=" & If(neu, "1", "0") & "|")
            Case "GETTIME"
                Return Ok(r, "VALUE=" & Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & "|")
            Case "USERLOGIN"
                Dim u = Liste("BEDIENER").Find(Function(x) x(1) = r.F("VALUE"))
                If u Is Nothing Then
                    Console.WriteLine("Anmeldung " & r.Geraet & " abgewiesen: Code unbekannt")
                    Return Ok(r, "USER=0|")
                End If
                Dim tags = {"gesperrt", "ManagerRecht", "StornoRecht", "PreisAenderungsRecht", "AlleTischnummernRecht", "Revierzwang",
                            "RevierzwangVonTisch", "RevierzwangBisTisch", "Sonderberechtigung1", "Sonderberechtigung2", "Sonderberechtigung3"}
                sb.Append("<BedienerStructure><Name>" & Security.SecurityElement.Escape(Feld(u(2))) & "</Name><Benutzer_ID>" & u(0) & "</Benutzer_ID>")
                For i = 0 To tags.Length - 1 : sb.Append("<" & tags(i) & ">" & u(3 + i) & "</" & tags(i) & ">") : Next
                sb.Append("</BedienerStructure>")
                Console.WriteLine("Anmeldung " & r.Geraet & ": " & u(2) & " (ID " & u(0) & ")" & If(u(3) = "True", " gesperrt", ""))
                Return Ok(r, "USER=" & u(0) & "|", sb.ToString())
            Case "LOADSETTINGS"
                Dim hw = If(r.Daten, "").Trim()
                Dim zugelassen = Hardware.Contains(hw)
                If Not zugelassen Then Console.WriteLine("Hardware-ID nicht registriert: " & hw & " (Gerät " & r.Geraet & "); zulassen mit der Zeile HARDWARE<TAB>" & hw & " in der Datendatei")
                ' KasseVollversion is the tablet licence: this stand-in always refuses it.
                sb.Append(Zeile("KasseRevisionsnummer", "004", "KasseVollversion", False, "MobileDeviceLizensiert", zugelassen))
                Dim werte As New Dictionary(Of String, String)
                For Each s In Liste("GERAET").Where(Function(x) x(0) = "*").Concat(Liste("GERAET").Where(Function(x) x(0) = r.Geraet))
                    werte(s(1)) = s(2)
                Next
                For Each w In werte : sb.Append(Zeile(w.Key, w.Value)) : Next
                Return Ok(r, , sb.ToString())
            Case "GETTABLELIST"
                Dim art = r.F("VALUE"), u = If(art = "OWN", r.N("USER"), 0)
                If Not " ALL NAME STAMMGAST OWN OCCUPIED ".Contains(" " & art & " ") Then Throw New Exception("Unbekannte Tischliste " & art)
                For Each t In Tische.Values
                    If (art = "ALL" AndAlso Not t.Stammgast) OrElse (art = "NAME" AndAlso Not t.Stammgast AndAlso t.Name <> "") OrElse
                       (art = "STAMMGAST" AndAlso t.Stammgast) OrElse (art = "OCCUPIED" AndAlso t.Belegt()) OrElse
                       (art = "OWN" AndAlso t.Belegt() AndAlso t.Bediener = u) Then
                        sb.Append(Zeile(t.Nr, t.Bediener, t.Summe(), t.Name, t.Belegt(), True))
                    End If
                Next
                Return Ok(r, , sb.ToString())
            Case "LOADTABLEPLAN"
                Dim plan = r.N("VALUE")
                If plan < 1 OrElse plan > 4 Then Throw New Exception("Tischplan " & plan & " gibt es nicht")
                For Each s In Liste("PLAN").Where(Function(x) CInt(x(0)) = plan) : sb.Append(Zeile(s.Skip(1).Take(8).ToArray())) : Next
                Return Ok(r, , sb.ToString())
            Case "GETTOUCHEBENEN"
                For Each s In Liste("EBENE") : sb.Append(Zeile(s(0), s(1))) : Next
                Return Ok(r, , sb.ToString())
            Case "GETTOUCHBUTTONS" ' key index (level-1)*18+slot; the client adds 1 to the target level, -1 = stay
                For Each s In Liste("TASTE")
                    sb.Append(Zeile((CInt(s(0)) - 1) * 18 + CInt(s(1)), s(2), s(3), s(4), s(5), s(6), s(7), CInt(s(8)) - 1, D(s(9)), s(10)))
                Next
                Return Ok(r, , sb.ToString())
            Case "GETITEMLIST"
                For Each s In Liste("ARTIKEL")
                    sb.Append(Zeile(s.Take(28).Select(Function(x, i) If(i >= 5 AndAlso i <= 16, CObj(D(x)), x)).ToArray()))
                Next
                Return Ok(r, "VALUE=" & Liste("ARTIKEL").Count & "|", sb.ToString())
            Case "GETPREISEBENEN"
                For Each s In Liste("PREISEBENE") : sb.Append(Zeile(s(0), s(1), s(2), D(s(3)), s(4), s(5), s(6), s(7), s(8))) : Next
                Return Ok(r, , sb.ToString())
            Case "GETZAHLARTEN"
                For Each s In Liste("ZAHLART") : sb.Append(Zeile(s.Take(6).ToArray())) : Next
                Return Ok(r, , sb.ToString())
            Case "GETROOMS" ' VALUE=0: no hotel interface
                For Each s In Liste("ZIMMER") : sb.Append(Zeile(s(0), s(1), s(2))) : Next
                Return Ok(r, "VALUE=" & If(sb.Length = 0, "0", "1") & "|", sb.ToString())
            Case "GETLAGERSTAND" ' always a number: the client converts VALUE to Double
                Dim bestand As Double = 0
                Lager.TryGetValue(r.F("VALUE"), bestand)
                Return Ok(r, "VALUE=" & bestand.ToString(CultureInfo.CurrentCulture) & "|")
            Case "OPENTABLE"
                Dim t = HoleTisch(r.N("TABLE"))
                PruefeSperre(t, r)
                t.SperrGeraet = r.Geraet
                For Each z In t.Zeilen : sb.Append(Zeile(z.Take(18).ToArray())) : Next
                Return Ok(r, "VALUE=" & HappyHour() & "|", sb.ToString())
            Case "SENDTABLE"
                Dim t = HoleTisch(r.N("TABLE")), u = r.N("USER")
                PruefeSperre(t, r)
                Dim f = If(r.Daten, "").Split(ChrW(9)), neu As New List(Of String())
                For i = 0 To f.Length - 19 Step 19
                    Dim z = f.Skip(i).Take(19).ToArray()
                    For Each k In {4, 5, 10, 12, 17} : z(k) = Zahl(z(k)).ToString(CultureInfo.CurrentCulture) : Next
                    For Each k In {0, 7, 8, 11} : z(k) = Integer.Parse(z(k)).ToString() : Next
                    neu.Add(z)
                Next
                Dim warLeer = Not t.Belegt()
                For Each z In neu
                    Dim delta = Zahl(z(5)) - Zahl(z(12))
                    If delta <> 0 Then
                        Console.WriteLine(If(delta > 0, "Journal", "Storno") & " Tisch " & t.Nr & " Platz " & z(11) & " (" & r.Geraet & ", " & BedienerName(u) & "): " &
                                          Buchungstext(z, delta) & If(z(13) & z(14) = "", "", " -> " & Trim(z(13) & " " & z(14))))
                        If Lager.ContainsKey(z(1)) Then Lager(z(1)) -= delta
                        If delta > 0 AndAlso z(13) <> "" Then
                            LetzteReserveID += 1
                            Anzeigen.Add(New Anzeige With {.ReserveID = LetzteReserveID, .Tisch = t.Nr, .Buchungsnummer = t.Nr & "-" & LetzteReserveID,
                                         .PLU = z(1), .Bezeichnung = delta & " x " & z(2), .Kennung = z(13)})
                        End If
                    End If
                    If z(18) = "" Then ' OPENTABLE does not return the picture name, so keep the stored one
                        Dim alt = t.Zeilen.Find(Function(x) x(7) = z(7) AndAlso x(1) = z(1))
                        If alt IsNot Nothing Then z(18) = alt(18)
                    End If
                    z(12) = z(5)
                Next
                t.Zeilen = neu.FindAll(Function(z) Zahl(z(5)) <> 0)
                Neunummerieren(t)
                If warLeer AndAlso t.Belegt() Then t.Bediener = u
                If Not t.Belegt() Then t.Bediener = 0
                t.SperrGeraet = ""
                Melde(r.Geraet)
                Return Ok(r)
            Case "LOCKTABLE"
                Dim t = HoleTisch(r.N("TABLE"))
                PruefeSperre(t, r)
                t.SperrGeraet = If(r.F("VALUE") = "1" OrElse r.F("VALUE").ToLower() = "true", r.Geraet, "")
                Return Ok(r)
            Case "UNLOCKALLTABLES"
                Dim u = Liste("BEDIENER").Find(Function(x) x(0) = r.N("USER").ToString())
                If u Is Nothing OrElse u(4) <> "True" Then Throw New Exception("Nur mit Managerrecht")
                Dim n = 0
                For Each t In Tische.Values
                    If t.SperrGeraet <> "" Then n += 1 : t.SperrGeraet = ""
                Next
                Console.WriteLine("Alle Tische entsperrt (" & n & ") von " & r.Geraet & ", " & u(2))
                Return Ok(r, "VALUE=" & n & "|")
            Case "INFOPRINT"
                Dim t = HoleTisch(r.N("TABLE")), platz = r.N("SUBTABLE")
                If r.F("VALUE") <> "True" Then PruefeSperre(t, r)
                Dim posten = Auswahl(t, platz)
                Drucke("Infobeleg " & TischText(t) & ", Platz " & If(platz < 0, "alle", platz.ToString()) & " (" & r.Geraet & ", " & BedienerName(r.N("USER")) & ")", posten)
                Return Ok(r)
            Case "BILLING"
                Dim t = HoleTisch(r.N("TABLE")), platz = r.N("SUBTABLE"), zahlart = r.N("PAYMENT_METHODE")
                PruefeSperre(t, r)
                Dim za = Liste("ZAHLART").Find(Function(x) CInt(x(0)) = zahlart)
                If za Is Nothing Then Throw New Exception("Zahlart " & r.F("PAYMENT_METHODE") & " gibt es nicht")
                If za(5) = "Kundenkarte" Then Throw New Exception("Kundenkartenzahlung ist nur auf der Kasse möglich")
                Dim prozent = If(r.F("VALUE") = "", 0, Zahl(r.F("VALUE")))
                If prozent < 0 OrElse prozent > 100 Then Throw New Exception("Prozentabzug nur von 0 bis 100")
                Dim zimmer As String() = Nothing
                If za(3) = "True" Then
                    zimmer = Liste("ZIMMER").Find(Function(x) x(0) = r.F("ROOM"))
                    If zimmer Is Nothing Then Throw New Exception("Zimmerbuchung " & r.F("ROOM") & " gibt es nicht")
                End If
                Dim posten = Auswahl(t, platz)
                LetzteRechnung += 1
                Dim summe = Drucke("Rechnung Nr. " & LetzteRechnung & " " & TischText(t) & ", Platz " & If(platz < 0, "alle", platz.ToString()) &
                                   " (" & r.Geraet & ", " & BedienerName(r.N("USER")) & ")", posten)
                Dim betrag = Math.Round(summe * (100 - prozent) / 100, 2)
                If prozent <> 0 Then Console.WriteLine("  Rabatt " & prozent & " %: " & Geld(betrag - summe))
                Console.WriteLine("  Bezahlt " & Geld(betrag) & " mit Zahlart " & r.F("PAYMENT_METHODE") & " " & za(1) & If(r.F("CUSTOMER") = "", "", ", Kunde " & r.F("CUSTOMER")))
                If zimmer IsNot Nothing Then
                    ZimmerSaldo(zimmer(0)) = If(ZimmerSaldo.ContainsKey(zimmer(0)), ZimmerSaldo(zimmer(0)), 0) + betrag
                    Console.WriteLine("  Auf Zimmer " & zimmer(2) & " (Buchung " & zimmer(0) & ", " & zimmer(1) & "), offen " & Geld(ZimmerSaldo(zimmer(0))))
                End If
                t.Zeilen.RemoveAll(Function(z) posten.Contains(z))
                Neunummerieren(t)
                If Not t.Belegt() Then t.Bediener = 0 : t.Zeilen.Clear() : Anzeigen.RemoveAll(Function(a) a.Tisch = t.Nr)
                t.SperrGeraet = ""
                Melde(r.Geraet)
                Return Ok(r, "VALUE=" & LetzteRechnung & "|")
            Case "SWITCHTABLE"
                Dim t = HoleTisch(r.N("TABLE")), ziel = HoleTisch(r.N("DESTTABLE"))
                If ziel Is t Then Throw New Exception("Zieltisch ist gleich Quelltisch")
                PruefeSperre(t, r) : PruefeSperre(ziel, r)
                If ziel.Belegt() Then Throw New Exception("Tisch " & ziel.Nr & " ist belegt")
                ziel.Zeilen = t.Zeilen : ziel.Bediener = t.Bediener
                t.Zeilen = New List(Of String()) : t.Bediener = 0
                For Each a In Anzeigen.Where(Function(x) x.Tisch = t.Nr) : a.Tisch = ziel.Nr : Next
                t.SperrGeraet = "" : ziel.SperrGeraet = ""
                Console.WriteLine("Tisch " & t.Nr & " umgesetzt auf Tisch " & ziel.Nr & " (" & r.Geraet & ", " & BedienerName(r.N("USER")) & ")")
                Melde(r.Geraet)
                Return Ok(r)
            Case "GETFERNDISPLAY"
                Dim nr = r.N("TABLE")
                For Each a In Anzeigen.Where(Function(x) x.Tisch = nr).Take(1000)
                    sb.Append(Zeile(a.Buchungsnummer, a.PLU, a.Bezeichnung, a.Kennung, a.Abruf, a.ReserveID))
                Next
                Return Ok(r, , sb.ToString())
            Case "SENDFERNDISPLAY" ' ReserveID TAB Abruf TAB ...
                Dim f = If(r.Daten, "").Split(ChrW(9))
                For i = 0 To f.Length - 2 Step 2
                    Dim id = Long.Parse(f(i)), abruf = Boolean.Parse(f(i + 1))
                    Dim a = Anzeigen.Find(Function(x) x.ReserveID = id)
                    If a Is Nothing Then Throw New Exception("Ferndisplay-Eintrag " & id & " gibt es nicht")
                    If a.Abruf <> abruf Then Console.WriteLine("Ferndisplay " & a.Kennung & ": Tisch " & a.Tisch & " " & a.Bezeichnung & If(abruf, " abgerufen", " Abruf zurückgenommen"))
                    a.Abruf = abruf
                Next
                Melde(r.Geraet)
                Return Ok(r)
            Case "PICTURE"
                Dim nr = HoleTisch(r.N("TABLE")).Nr, name = "B" & nr & "_" & r.N("VALUE")
                Try
                    Bilder(name) = Convert.FromBase64String(If(r.Daten, ""))
                Catch ex As FormatException
                    Throw New Exception("Bilddaten sind kein Base64")
                End Try
                Console.WriteLine("Bild " & name & " gespeichert (" & Bilder(name).Length & " Bytes)")
                Return Ok(r)
        End Select
        Throw New Exception("Unbekanntes Kommando")
    End Function

    Function HoleTisch(nr As Integer) As Tisch
        If Not Tische.ContainsKey(nr) Then Throw New Exception("Tisch " & nr & " gibt es nicht")
        Return Tische(nr)
    End Function

    Function TischText(t As Tisch) As String
        Return "Tisch " & t.Nr & If(t.Name = "", "", " " & t.Name)
    End Function

    Sub PruefeSperre(t As Tisch, r As Anfrage)
        If t.SperrGeraet <> "" AndAlso t.SperrGeraet <> r.Geraet Then Throw New Exception("Tisch " & t.Nr & " wird auf " & t.SperrGeraet & " bearbeitet")
    End Sub

    ' Rows are kept numbered 1..N (position = InterneID); InterneSubID follows its parent or becomes -1.
    Sub Neunummerieren(t As Tisch)
        Dim neu As New Dictionary(Of String, String)
        For i = 0 To t.Zeilen.Count - 1 : neu(t.Zeilen(i)(7)) = (i + 1).ToString() : Next
        For i = 0 To t.Zeilen.Count - 1
            Dim z = t.Zeilen(i)
            z(0) = (i + 1).ToString() : z(7) = z(0)
            z(8) = If(neu.ContainsKey(z(8)), neu(z(8)), "-1")
        Next
    End Sub

    Function Auswahl(t As Tisch, platz As Integer) As List(Of String())
        Dim l = t.Zeilen.FindAll(Function(z) platz < 0 OrElse CInt(z(11)) = platz)
        If l.Count = 0 Then Throw New Exception("Keine Positionen auf Tisch " & t.Nr & If(platz < 0, "", " Platz " & platz))
        Return l
    End Function

    Function Drucke(titel As String, posten As List(Of String())) As Double
        Console.WriteLine(titel)
        Dim summe As Double = 0
        For Each z In posten
            Console.WriteLine("  " & Buchungstext(z, Zahl(z(5))))
            summe += Zahl(z(5)) * Zahl(z(4))
        Next
        summe = Math.Round(summe, 2)
        Console.WriteLine("  Summe " & Geld(summe))
        Return summe
    End Function

    Function Buchungstext(z As String(), menge As Double) As String
        Return menge & " x " & z(2) & " [" & z(1) & "]" & If(z(3) = "", "", " " & z(3)) & " je " & Geld(Zahl(z(4))) & " = " & Geld(menge * Zahl(z(4)))
    End Function

    Function HappyHour() As Integer
        For Each s In Liste("HAPPYHOUR")
            Dim jetzt = Now.TimeOfDay
            If jetzt >= TimeSpan.Parse(s(0)) AndAlso jetzt < TimeSpan.Parse(s(1)) Then Return CInt(s(2))
        Next
        Return 0
    End Function

    Sub Melde(geraet As String) ' news for every other device (KEEPALIVEPING answers VALUE=1 once)
        For Each g In Neuigkeit.Keys.ToList() : If g <> geraet Then Neuigkeit(g) = True
        Next
    End Sub

    Function BedienerName(id As Integer) As String
        Dim u = Liste("BEDIENER").Find(Function(x) x(0) = id.ToString())
        Return If(u Is Nothing, "Bediener " & id, u(2))
    End Function

    ' One record: fields joined by TAB, each ending with TAB. Doubles in the current culture; "|", "=" and line
    ' breaks are kept out of the texts, so nothing in DATA can look like a reply key or the end of the reply.
    Function Zeile(ParamArray f() As Object) As String
        Dim sb As New StringBuilder()
        For Each x In f : sb.Append(Feld(Convert.ToString(x, CultureInfo.CurrentCulture))).Append(ChrW(9)) : Next
        Return sb.ToString()
    End Function

    Function Feld(s As String) As String
        If s Is Nothing Then Return ""
        Return s.Replace("|", "/").Replace("=", "-").Replace(ChrW(9), " ").Replace(ChrW(13), " ").Replace(ChrW(10), " ")
    End Function

    Function D(s As String) As Double ' a number from the data file
        Return If(String.IsNullOrEmpty(s), 0, Double.Parse(s, CultureInfo.InvariantCulture))
    End Function

    Function Zahl(s As String) As Double ' a number from a client: current culture, "," or "." as decimal point
        Dim d As Double
        If Double.TryParse(s, NumberStyles.Float, CultureInfo.CurrentCulture, d) Then Return d
        Return Double.Parse(s.Replace(",", "."), NumberStyles.Float, CultureInfo.InvariantCulture)
    End Function

    Function Geld(d As Double) As String
        Return d.ToString("0.00", CultureInfo.CurrentCulture)
    End Function
End Module
