''' <summary>
''' Holds the PDA client's shared state in module-wide fields and fills it from the register. Each
''' Load…TCP function sends one command through HoleDaten, which builds the request from
''' ProgrammSettings and PDABediener, sends it with TCPSenden and splits the reply into
''' Empfangsdaten. The function then parses the tab-separated DATA into a fixed-size global array
''' indexed by the number in each record. LadeSettings has to run before any request, since
''' TCPSenden reads address and port from ProgrammSettings. PruefeBatteriestand has to run before
''' LadeSettingsTCP, whose demo request depends on BatterieStand. Results come back as strings, ""
''' for success and otherwise the text to show.
''' </summary>
Module mdl_AllgemeineFunktionen
    ' Globals and routines of the PDA client. The register speaks the protocol of the tablet
    ' clients: one connection per request, "#<device>|CMD_<name>|KEY=value|...|#" in code page
    ' 1252, the reply read up to its "|#", records in DATA separated by tabs.

    Public Structure ProgrammSettingsStructure
        Dim GeraeteID As String
        Dim Serveradresse As String
        Dim Portnummer As Integer
        Dim VerbindeAutomatisch As Boolean
        Dim Handelskassenmodus As Boolean
    End Structure

    ''' <summary>
    ''' The fields of the last reply; every EmpfangeneDatenAufteilen call overwrites them, so
    ''' callers read them right after their HoleDaten.
    ''' </summary>
    Public Structure EmpfangsdatenStructure
        Dim Fehlermeldung As String
        Dim IstOk As Boolean
        Dim VALUE As String
        ''' <summary>
        ''' 0 when the reply has no USER= key.
        ''' </summary>
        Dim USER As Integer
        Dim DATA As String
    End Structure

    Public Structure BedienerStructure
        Dim Name As String
        Dim Benutzer_ID As Integer
        Dim gesperrt As Boolean
        Dim ManagerRecht As Boolean
    End Structure

    Public Structure TischStructure
        Dim Bediener As Integer
        Dim Summe As Double
        Dim Name As String
        Dim belegt As Boolean
        Dim sichtbar As Boolean
    End Structure

    Public Structure TouchEbeneStructure
        Dim EbeneName As String
        Dim LinkTaste As Integer
    End Structure

    Public Structure TouchTasteStructure
        Dim Tastenbeschriftung As String
        Dim Artikelnummer As String
        Dim Funktionsart As Integer
        Dim Funktionsunterart As String
        Dim nurManager As Boolean
        Dim DoppeltGrosseTasten As Boolean
        ''' <summary>
        ''' Stored one higher than the register sends, matching PDAEbenen, whose first level sits at
        ''' index 1.
        ''' </summary>
        Dim Zielebene As Integer
        ''' <summary>
        ''' Never 0 after loading, because LoadTouchTastenTCP turns a 0 into 1.
        ''' </summary>
        Dim Menge As Double
        Dim Farbe As Color
    End Structure

    Public Structure ArtikelStructure
        Dim Artikelnummer, Artikelbezeichnung, Artikelgruppe, Speisenfolge, Zusatztext As String
        ''' <summary>
        ''' Indices 1 to 6 are filled; index 0 stays 0.
        ''' </summary>
        Dim Preis() As Double
        Dim Steuer() As Double
        Dim VariablerVerkaufspreis, Gutschein, Modifikator As Boolean
        Dim AllergeneInfo, Folgeartikel, FolgeartikelOpt As String
        Dim NurFolgeArtikel As Boolean
        Dim Bondrucker1, Bondrucker2 As String
        Dim LagerstandAufTaste As Boolean
        Dim EAN As String
    End Structure

    Public Structure PreisebeneStructure
        Dim Nummer As Integer
        Dim Bezeichnung As String
        Dim Berechnung As Integer
        Dim Prozentabzug As Double
        Dim Prefix, Suffix As String
        Dim Berechtigung, Gueltigkeit, Artikelgruppe As Integer
    End Structure

    Public Structure ZahlungsartStructure
        Dim Nummer As Integer
        Dim Bezeichnung, Prefix As String
        Dim aufZimmer, variableProzente As Boolean
        Dim Zahlungsterminal As String
    End Structure

    ' Windows CE's power status record; only the battery percent is read.
    Public Structure SYSTEM_POWER_STATUS_EX
        Dim BatteryLifePercent As Byte
    End Structure

    ' The size in pixels that frm_Hauptform's controls are laid out for: the designer's, until
    ' ResizeControls scales them to the form.
    Public FensterBreite As Integer = 240
    Public FensterHoehe As Integer = 400

    ' Payment types and price levels are chosen by three-digit keys (Znnn, Pnnn).
    Public Const MaxPreisebenenAnzahl As Integer = 999
    Public Const MaxZahlungsartenAnzahl As Integer = 999

    Public ProgrammSettings As ProgrammSettingsStructure
    Public Empfangsdaten As EmpfangsdatenStructure
    Public PDABediener As BedienerStructure
    ''' <summary>
    ''' Cleared at the start of each TCPSenden. It then holds the last transport error or the
    ''' register's ERROR text.
    ''' </summary>
    Public GlobalCommError As String = ""
    ''' <summary>
    ''' Set to True by LadeSettingsTCP when the register reports the device unlicensed; nothing in
    ''' this module sets it back.
    ''' </summary>
    Public Demomodus As Boolean
    Public NichtZugelassen As Boolean
    ''' <summary>
    ''' Percent from PruefeBatteriestand, or 101 when the platform reports no power status.
    ''' </summary>
    Public BatterieStand As Integer
    Public Global_Width, Global_Height As Integer
    ''' <summary>
    ''' Indexed by table number from 0 to 2000; LadeAlleTischeTCP reallocates it on each load.
    ''' </summary>
    Public Tischliste(2000) As TischStructure
    Public MaxTischAnzahlLoaded As Integer
    ''' <summary>
    ''' Index 0 stays empty; levels from the register start at 1.
    ''' </summary>
    Public PDAEbenen(201) As TouchEbeneStructure
    Public PDAFlexXTasten(3601) As TouchTasteStructure
    ''' <summary>
    ''' Nothing until LoadArtikelTCP runs. After that, index 0 is unused and 1 to
    ''' MaxArtikelAnzahlLoaded hold the articles.
    ''' </summary>
    Public Artikelliste() As ArtikelStructure
    Public MaxArtikelAnzahlLoaded As Integer
    Public Preisebenen(MaxPreisebenenAnzahl) As PreisebeneStructure
    Public Zahlungsarten(MaxZahlungsartenAnzahl) As ZahlungsartStructure

    ''' <summary>
    ''' The request code in this module reads only this copy, so a change to My.Settings takes
    ''' effect after this call.
    ''' </summary>
    Public Sub LadeSettings()
        ProgrammSettings.GeraeteID = My.Settings.GeraeteID
        ProgrammSettings.Serveradresse = My.Settings.Serveradresse
        ProgrammSettings.Portnummer = My.Settings.Portnummer
        ProgrammSettings.VerbindeAutomatisch = My.Settings.VerbindeAutomatisch
        ProgrammSettings.Handelskassenmodus = My.Settings.Handelskassenmodus
    End Sub

    Public Function DeviceHardwareID() As String
        ' The hardware address of the first network adapter that has one.
        For Each Adapter As NetworkInformation.NetworkInterface In NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
            Dim Adresse As String = Adapter.GetPhysicalAddress().ToString()
            ' An address made only of zeros, or none at all, trims to "" and is skipped.
            If Adresse.Trim("0"c) <> "" Then Return Adresse
        Next
        Return ""
    End Function

    Public Function LokaleIP() As String
        ' The first IPv4 address of this host's name, or "" when it has none.
        For Each Adresse As IPAddress In Dns.GetHostAddresses(Dns.GetHostName())
            If Adresse.AddressFamily = AddressFamily.InterNetwork Then Return Adresse.ToString()
        Next
        Return ""
    End Function

    Public Function TCPSenden(ByVal Nachricht As String) As String
        ' Returns the reply, or "COMFEHLER" with the reason in GlobalCommError.
        Dim Antwort As String = ""
        Dim ip As IPAddress = Nothing
        GlobalCommError = ""
        ' Only a literal IP address is accepted; a host name fails TryParse and no lookup is
        ' tried.
        If Not IPAddress.TryParse(ProgrammSettings.Serveradresse, ip) Then
            GlobalCommError = "IP-Adresse " & ProgrammSettings.Serveradresse & " ist nicht korrekt!"
            Return "COMFEHLER"
        End If
        Try
            Using Verbindung As New TcpClient
                Dim Verbindungsaufbau As IAsyncResult = Verbindung.BeginConnect(ip, ProgrammSettings.Portnummer, Nothing, Nothing)
                ' When 10 s pass without a connection, EndConnect is skipped. GetStream then
                ' throws on the unconnected client, and the Catch answers COMFEHLER.
                If Verbindungsaufbau.AsyncWaitHandle.WaitOne(10000) Then Verbindung.EndConnect(Verbindungsaufbau)
                Dim Strom As NetworkStream = Verbindung.GetStream()
                Dim Daten As Byte() = System.Text.Encoding.GetEncoding(1252).GetBytes(Nachricht)
                Strom.Write(Daten, 0, Daten.Length)
                ' Dim Puffer(n) gives n+1 bytes, one more than ReceiveBufferSize.
                Dim Puffer(Verbindung.ReceiveBufferSize) As Byte
                Dim Anzahl As Integer
                ' Reads until the register closes the connection (Read returns 0) or "|#" has
                ' arrived. Decoding chunk by chunk is exact because code page 1252 uses one byte
                ' per character.
                Do
                    Anzahl = Strom.Read(Puffer, 0, Puffer.Length)
                    Antwort = Antwort & System.Text.Encoding.GetEncoding(1252).GetString(Puffer, 0, Anzahl)
                Loop Until Anzahl = 0 Or InStr(Antwort, "|#") > 0
            End Using
            ' A connection that closes before "|#" counts as an incomplete reply.
            If InStr(Antwort, "|#") = 0 Then
                GlobalCommError = "Antwort der Kasse unvollständig"
                Return "COMFEHLER"
            End If
        Catch
            ' Err.Number is the Visual Basic number for the caught exception. 57 and 5 get their
            ' own texts; any other gives its number and description.
            Select Case Err.Number
                Case 57 : GlobalCommError = "Kasse ist beschäftigt"
                Case 5 : GlobalCommError = "Kasse ist nicht erreichbar"
                Case Else : GlobalCommError = "unbehandelter Kommunikationsfehler Nr.: " & Err.Number.ToString & " " & Err.Description
            End Select
            Return "COMFEHLER"
        End Try
        Return Antwort
    End Function

    Private Function ErmittlePDAWert(ByVal Zeichenkette As String, ByVal Schluessel As String, Optional ByVal Ende As String = "|") As String
        ' The text after the first Schluessel up to Ende; a key at the very start does not count.
        Dim Pos As Integer = Zeichenkette.IndexOf(Schluessel)
        ' Traced: ("#T1|OK|VALUE=5|#", "VALUE=") finds the key at 7 and returns "5". A key at
        ' position 0 gives "", like a missing one.
        If Pos <= 0 Then Return ""
        Dim RestStr As String = Zeichenkette.Substring(Pos + Schluessel.Length)
        Pos = RestStr.IndexOf(Ende)
        ' Without an Ende after the key the result is "", not the rest of the string.
        If Pos < 0 Then Return ""
        Return RestStr.Substring(0, Pos)
    End Function

    Public Sub EmpfangeneDatenAufteilen(ByVal EmpfangsInhalt As String)
        Empfangsdaten.Fehlermeldung = ErmittlePDAWert(EmpfangsInhalt, "ERROR=")
        ' Any "OK" after the first character counts, wherever it stands in the reply.
        Empfangsdaten.IstOk = EmpfangsInhalt.IndexOf("OK") > 0
        Empfangsdaten.VALUE = ErmittlePDAWert(EmpfangsInhalt, "VALUE=")
        Empfangsdaten.USER = 0
        ' The guard keeps CInt from being given the "" that a missing key returns.
        If EmpfangsInhalt.IndexOf("USER=") > 0 Then Empfangsdaten.USER = CInt(ErmittlePDAWert(EmpfangsInhalt, "USER="))
        ' DATA runs up to the terminator, so its tab-separated records may contain "|".
        Empfangsdaten.DATA = ErmittlePDAWert(EmpfangsInhalt, "DATA=", "|#")
        ' frm_Hauptform shows GlobalCommError when a request fails, so the register's message goes there.
        If Empfangsdaten.Fehlermeldung <> "" Then GlobalCommError = Empfangsdaten.Fehlermeldung
    End Sub

    ''' <summary>
    ''' Reads the signed-in operator, whose Benutzer_ID HoleDaten puts into every request. A missing
    ''' element makes SelectSingleNode return Nothing, and reading InnerText from it throws.
    ''' </summary>
    Public Sub HoleBedienerInfosAusXMLDaten(ByVal Daten As String)
        Dim xDoc As New System.Xml.XmlDocument
        ' Without a resolver the document loads no external entities or DTDs.
        xDoc.XmlResolver = Nothing
        xDoc.LoadXml(Daten)
        PDABediener.Name = xDoc.SelectSingleNode("/BedienerStructure/Name").InnerText
        PDABediener.Benutzer_ID = Integer.Parse(xDoc.SelectSingleNode("/BedienerStructure/Benutzer_ID").InnerText)
        PDABediener.gesperrt = Boolean.Parse(xDoc.SelectSingleNode("/BedienerStructure/gesperrt").InnerText)
        PDABediener.ManagerRecht = Boolean.Parse(xDoc.SelectSingleNode("/BedienerStructure/ManagerRecht").InnerText)
    End Sub

    Public Function HoleDaten(ByVal Kommando As String, Optional ByVal Zusatz As String = "") As String
        ' Sends a command for the signed-in operator; "" on success, else the error text.
        Dim Ergebnis As String = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_" & Kommando & "|USER=" & PDABediener.Benutzer_ID.ToString & Zusatz & "|#")
        ' A transport failure returns without touching Empfangsdaten, which then still holds the
        ' previous reply.
        If Ergebnis = "COMFEHLER" Then Return GlobalCommError
        EmpfangeneDatenAufteilen(Ergebnis)
        ' The register's ERROR= text, or "" when the reply carries none.
        Return Empfangsdaten.Fehlermeldung
    End Function

    Public Function LadeSettingsTCP() As String
        ' VALUE=TABLETDEMO asks as a device without a battery (demo mode).
        Dim CMDString As String = ""
        If BatterieStand = 101 Then CMDString = "DEMO"
        Dim Fehler As String = HoleDaten("LOADSETTINGS", "|VALUE=TABLET" & CMDString & "|DATA=" & DeviceHardwareID())
        If Fehler <> "" Then Return Fehler
        ' DATA alternates names and values. For example, "KasseRevisionsnummer", "004",
        ' "MobileDeviceLizensiert", "True" are two settings, and unknown names are ignored.
        Dim SettingsDaten() As String = Empfangsdaten.DATA.Split(vbTab)
        ' Length - 2 drops a trailing name without a value: with 5 items, i takes 0 and 2 only.
        For i As Integer = 0 To SettingsDaten.Length - 2 Step 2
            Dim Wert As String = Trim(SettingsDaten(i + 1))
            Select Case Trim(SettingsDaten(i))
                Case "KasseRevisionsnummer"
                    ' A mismatch returns at once, so settings after it are not read.
                    If Wert <> "004" Then
                        GlobalCommError = "Unterschiedliche Programmversionen auf Kasse und PDA nicht erlaubt. Kasse: " & Wert & ", PDA: 004"
                        Return GlobalCommError
                    End If
                Case "MobileDeviceLizensiert"
                    NichtZugelassen = (Wert = "False")
                    ' Only the exact text "False" counts as unlicensed.
                    If NichtZugelassen Then Demomodus = True
            End Select
        Next
        Return ""
    End Function

    Public Function LadeAlleTischeTCP() As String
        Dim Fehler As String = HoleDaten("GETTABLELIST", "|VALUE=ALL")
        If Fehler <> "" Then Return Fehler
        Dim TischDaten() As String = Empfangsdaten.DATA.Split(vbTab)
        ' Reallocating drops tables from an earlier load that the register no longer sends.
        ReDim Tischliste(2000)
        MaxTischAnzahlLoaded = 0
        ' Six fields per table: number, operator, total, name, occupied and visible. With 13
        ' items, i takes 0 and 6, and the incomplete last record is skipped.
        For i As Integer = 0 To TischDaten.Length - 6 Step 6
            Dim TischNummer As Integer = Integer.Parse(TischDaten(i))
            ' Numbers outside 0 to 2000 are ignored and not counted.
            If TischNummer >= 0 And TischNummer <= UBound(Tischliste) Then
                Tischliste(TischNummer).Bediener = Integer.Parse(TischDaten(i + 1))
                ' Double.Parse uses the current culture, so the register's decimal separator has
                ' to match the device's.
                Tischliste(TischNummer).Summe = Double.Parse(TischDaten(i + 2))
                Tischliste(TischNummer).Name = TischDaten(i + 3)
                Tischliste(TischNummer).belegt = Boolean.Parse(TischDaten(i + 4))
                Tischliste(TischNummer).sichtbar = Boolean.Parse(TischDaten(i + 5))
                ' Counts the tables received, not the highest table number.
                MaxTischAnzahlLoaded = MaxTischAnzahlLoaded + 1
            End If
        Next
        Return ""
    End Function

    Public Function LoadTouchEbenenTCP() As String
        Dim Fehler As String = HoleDaten("GETTOUCHEBENEN")
        If Fehler <> "" Then Return Fehler
        Dim Daten() As String = Empfangsdaten.DATA.Split(vbTab)
        ReDim PDAEbenen(201)
        For i As Integer = 0 To Daten.Length - 2 Step 2
            ' Pair n (from 0) goes to index n+1, so at most 201 levels fit and further pairs are
            ' dropped.
            If i \ 2 + 1 > UBound(PDAEbenen) Then Exit For
            PDAEbenen(i \ 2 + 1).EbeneName = Daten(i)
            PDAEbenen(i \ 2 + 1).LinkTaste = Integer.Parse(Daten(i + 1))
        Next
        Return ""
    End Function

    Public Function LoadTouchTastenTCP() As String
        Dim Fehler As String = HoleDaten("GETTOUCHBUTTONS")
        If Fehler <> "" Then Return Fehler
        Dim Daten() As String = Empfangsdaten.DATA.Split(vbTab)
        ReDim PDAFlexXTasten(3601)
        ' Ten fields per button, placed at the index given by its number; an incomplete last
        ' record is skipped.
        For i As Integer = 0 To Daten.Length - 10 Step 10
            Dim Nr As Integer = Integer.Parse(Daten(i))
            If Nr >= 0 And Nr <= UBound(PDAFlexXTasten) Then
                With PDAFlexXTasten(Nr)
                    .Tastenbeschriftung = Daten(i + 1)
                    .Artikelnummer = Daten(i + 2)
                    .Funktionsart = Integer.Parse(Daten(i + 3))
                    .Funktionsunterart = Daten(i + 4)
                    .nurManager = Boolean.Parse(Daten(i + 5))
                    .DoppeltGrosseTasten = Boolean.Parse(Daten(i + 6))
                    ' A target level 0 from the register becomes 1, the first index of PDAEbenen.
                    .Zielebene = Integer.Parse(Daten(i + 7)) + 1
                    .Menge = Double.Parse(Daten(i + 8))
                    If .Menge = 0 Then .Menge = 1
                    ' The field is a packed ARGB integer, and FromArgb takes alpha from its top
                    ' byte.
                    .Farbe = Color.FromArgb(Integer.Parse(Daten(i + 9)))
                End With
            End If
        Next
        Return ""
    End Function

    Public Function LoadArtikelTCP() As String
        Dim Fehler As String = HoleDaten("GETITEMLIST")
        If Fehler <> "" Then Return Fehler
        Dim Daten() As String = Empfangsdaten.DATA.Split(vbTab)
        ' VALUE is the count the register states, clamped to the complete 28-field records in
        ' DATA. For example, VALUE 10 with 57 fields gives 57 \ 28 = 2 articles.
        MaxArtikelAnzahlLoaded = CInt(Empfangsdaten.VALUE)
        If MaxArtikelAnzahlLoaded < 0 Or MaxArtikelAnzahlLoaded > Daten.Length \ 28 Then MaxArtikelAnzahlLoaded = Daten.Length \ 28
        ReDim Artikelliste(MaxArtikelAnzahlLoaded)
        For Nr As Integer = 1 To MaxArtikelAnzahlLoaded
            ' Article Nr starts at field (Nr - 1) * 28, so article 2 starts at field 28.
            Dim i As Integer = (Nr - 1) * 28
            With Artikelliste(Nr)
                .Artikelnummer = Daten(i) : .Artikelbezeichnung = Daten(i + 1) : .Artikelgruppe = Daten(i + 2)
                .Speisenfolge = Daten(i + 3) : .Zusatztext = Daten(i + 4)
                ReDim .Preis(6) : ReDim .Steuer(6)
                For k As Integer = 1 To 6
                    ' Fields 5 to 10 of the record are the six prices, and fields 11 to 16 the six
                    ' tax rates.
                    .Preis(k) = Double.Parse(Daten(i + 4 + k))
                    .Steuer(k) = Double.Parse(Daten(i + 10 + k))
                Next
                .VariablerVerkaufspreis = Boolean.Parse(Daten(i + 17))
                .Gutschein = Boolean.Parse(Daten(i + 18))
                .Modifikator = Boolean.Parse(Daten(i + 19))
                .AllergeneInfo = Daten(i + 20) : .Folgeartikel = Daten(i + 21) : .FolgeartikelOpt = Daten(i + 22)
                .NurFolgeArtikel = Boolean.Parse(Daten(i + 23))
                .Bondrucker1 = Daten(i + 24) : .Bondrucker2 = Daten(i + 25)
                .LagerstandAufTaste = Boolean.Parse(Daten(i + 26))
                .EAN = Daten(i + 27)
            End With
        Next
        Return ""
    End Function

    Public Function LoadPreisebenenTCP() As String
        Dim Fehler As String = HoleDaten("GETPREISEBENEN")
        If Fehler <> "" Then Return Fehler
        Dim Daten() As String = Empfangsdaten.DATA.Split(vbTab)
        ReDim Preisebenen(MaxPreisebenenAnzahl)
        ' Nine fields per price level; the number in the record picks the index, 0 to 999.
        For i As Integer = 0 To Daten.Length - 9 Step 9
            Dim Nr As Integer = Integer.Parse(Daten(i))
            If Nr >= 0 And Nr <= UBound(Preisebenen) Then
                With Preisebenen(Nr)
                    .Nummer = Nr
                    .Bezeichnung = Daten(i + 1)
                    .Berechnung = Integer.Parse(Daten(i + 2))
                    .Prozentabzug = Double.Parse(Daten(i + 3))
                    .Prefix = Daten(i + 4) : .Suffix = Daten(i + 5)
                    .Berechtigung = Integer.Parse(Daten(i + 6))
                    .Gueltigkeit = Integer.Parse(Daten(i + 7))
                    .Artikelgruppe = Integer.Parse(Daten(i + 8))
                End With
            End If
        Next
        Return ""
    End Function

    Public Function LoadZahlartenTCP() As String
        Dim Fehler As String = HoleDaten("GETZAHLARTEN")
        If Fehler <> "" Then Return Fehler
        Dim Daten() As String = Empfangsdaten.DATA.Split(vbTab)
        ReDim Zahlungsarten(MaxZahlungsartenAnzahl)
        ' Six fields per payment type, placed by their number as the price levels are.
        For i As Integer = 0 To Daten.Length - 6 Step 6
            Dim Nr As Integer = Integer.Parse(Daten(i))
            If Nr >= 0 And Nr <= UBound(Zahlungsarten) Then
                With Zahlungsarten(Nr)
                    .Nummer = Nr
                    .Bezeichnung = Daten(i + 1) : .Prefix = Daten(i + 2)
                    .aufZimmer = Boolean.Parse(Daten(i + 3))
                    .variableProzente = Boolean.Parse(Daten(i + 4))
                    .Zahlungsterminal = Daten(i + 5)
                End With
            End If
        Next
        Return ""
    End Function

    Public Function GetSystemPowerStatusEx(ByRef pStatus As SYSTEM_POWER_STATUS_EX, ByVal fUpdate As Boolean) As Integer
        ' 1 with the battery percent filled in (255 = unknown), 0 where the platform tells none
        ' (Mono has no SystemInformation.PowerStatus).
        Try
            pStatus.BatteryLifePercent = CByte(SystemInformation.PowerStatus.BatteryLifePercent * 100)
            Return 1
        Catch ex As NotImplementedException
            Return 0
        End Try
    End Function

    Public Function PruefeBatteriestand() As Integer
        ' 101 stands for "no battery", which makes LadeSettingsTCP ask as a demo device.
        Dim Status As New SYSTEM_POWER_STATUS_EX
        ' The percent stays in BatterieStand as well, where LadeSettingsTCP checks it for 101.
        If GetSystemPowerStatusEx(Status, True) = 1 Then
            BatterieStand = Status.BatteryLifePercent
        Else
            BatterieStand = 101
        End If
        Return BatterieStand
    End Function

    Public Sub ResizeControls(ByVal Formular As Form, ByRef Breite As Integer, ByRef Hoehe As Integer)
        ' Scales the controls from the size they are laid out for (Breite x Hoehe) to the form's
        ' size and keeps that as the new layout size, so a repeated call changes nothing.
        Dim NeueBreite As Integer = Formular.ClientSize.Width
        Dim NeueHoehe As Integer = Formular.ClientSize.Height
        ' A zero width or height is skipped, so Breite and Hoehe never become 0 and the divisions
        ' of later calls stay valid.
        If (NeueBreite = Breite And NeueHoehe = Hoehe) Or NeueBreite = 0 Or NeueHoehe = 0 Then Exit Sub
        ' Only the form's direct controls are scaled; controls inside a container are not visited.
        For Each Element As Control In Formular.Controls
            ' Integer division: laid out 240 wide on a 480-wide client, a control at Left 10 with
            ' Width 100 moves to 20 and becomes 200 wide.
            Element.SetBounds(Element.Left * NeueBreite \ Breite, Element.Top * NeueHoehe \ Hoehe, _
                              Element.Width * NeueBreite \ Breite, Element.Height * NeueHoehe \ Hoehe)
        Next
        Breite = NeueBreite : Hoehe = NeueHoehe
    End Sub

    Public Sub StelleAtomZeit()
        ' Sets the device clock to the register's date and time; a failure is shown on the main form.
        Dim Fehler As String = HoleDaten("GETTIME")
        If Fehler = "" Then
            Try
                Dim Kassenzeit As Date = Date.Parse(Empfangsdaten.VALUE)
                ' The date and then the time are set from the same parsed value.
                Today = Kassenzeit
                TimeOfDay = Kassenzeit
            Catch
                ' Mono's Visual Basic runtime can't set the clock (PlatformNotSupportedException).
                Fehler = "Uhrzeit nicht gestellt"
            End Try
        End If
        If Fehler <> "" Then
            ' frm_Hauptform here is the form's default instance, the one the program shows.
            frm_Hauptform.lbl_Fehlermeldung.Text = Fehler
            frm_Hauptform.lbl_Fehlermeldung.BackColor = Color.Red
            frm_Hauptform.lbl_Fehlermeldung.ForeColor = Color.Yellow
            frm_Hauptform.lbl_Fehlermeldung.Visible = True
        End If
    End Sub
End Module
