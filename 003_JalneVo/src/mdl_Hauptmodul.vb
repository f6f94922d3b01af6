''' <summary>
''' Holds the client's program-wide state: record structures for settings, server replies, the
''' logged-in operator, tables, bill rows, articles and remote-display entries, and the global
''' arrays and counters built from them. The form code reads and writes these globals directly. For
''' example, the split handler appends a row to TischArtikelListe at MaxArtikelAufTischLoaded + 1
''' and only then raises that counter. Helper functions report the battery level, build a device
''' fingerprint, find a local IPv4 address and copy settings between ProgrammSettings and
''' My.Settings. A connector class opens a TCP connection with a time limit.
''' </summary>
Module mdl_Hauptmodul

    'Grenzen: Positionen auf einem Tisch, Preisebenen und Zahlarten (Tasten Pnnn / Znnn gehen bis 999)
    Public Const MaxArtikelAufTischEver As Integer = 1000
    Public Const MaxPreisebenenAnzahl As Integer = 999
    Public Const MaxZahlungsartenAnzahl As Integer = 999

    Public Structure ProgrammSettingsStruktur
        Public GeraeteID As String
        Public Serveradresse As String
        Public Portnummer As Integer
        Public TCPTimeout As Integer
        Public ZweimalVersuchen As Boolean
        Public AlternativeNavigation As Boolean
        Public Handelskassenmodus As Boolean
        Public ArtDerTischAnsicht As Integer
    End Structure

    Public Structure EmpfangsdatenStruktur
        Public Fehlermeldung As String
        Public IstOk As Boolean
        Public DEVICEID As String
        Public PAYMENT_METHODE As String
        Public VALUE As String
        Public CMD As String
        Public USER As Integer
        Public USERNAME As String
        Public DESTTABLE As Integer
        Public TABLE As Integer
        Public DATA As String
    End Structure

    Public Structure BedienerStruktur
        Public Name As String
        Public Benutzer_ID As Integer
        Public gesperrt As Boolean
        Public ManagerRecht As Boolean
        Public StornoRecht As Boolean
        Public PreisAenderungsRecht As Boolean
        Public AlleTischnummernRecht As Boolean
        Public Revierzwang As Boolean
        Public RevierzwangVonTisch As Integer
        Public RevierzwangBisTisch As Integer
        Public Sonderberechtigung1 As Boolean
        Public Sonderberechtigung2 As Boolean
        Public Sonderberechtigung3 As Boolean
        Public SofortstornoVerbieten As Boolean
    End Structure

    Public Structure TischStruktur
        Public Bediener As Integer
        Public Summe As Double
        Public Name As String
        Public belegt As Boolean
        Public sichtbar As Boolean
    End Structure

    ''' <summary>
    ''' One bill row at a table. A row with InterneSubID -1 is a main item. A sub-item stores its
    ''' parent's InterneID in InterneSubID, and when the parent is split to another seat, the
    ''' sub-item's Untertisch follows it.
    ''' </summary>
    Public Structure TischArtikelStruktur
        Public Artikelnummer As String
        Public Bezeichnung As String
        Public Zusatztext As String
        Public Preis As Double
        Public Menge As Double
        Public Artikelgruppe As String
        Public InterneID As Integer
        Public InterneSubID As Integer
        Public Speisenfolge As String
        Public Steuer As Double
        ''' <summary>
        ''' Seat number within the table. A split writes the target seat here, or 0 when the seat
        ''' box is empty.
        ''' </summary>
        Public Untertisch As Integer
        ''' <summary>
        ''' The split handler accepts a row only when this equals Menge, and a price may be entered
        ''' only while this is 0.
        ''' </summary>
        Public MengeSchonGebucht As Double
        Public Drucker1 As String
        Public Drucker2 As String
        Public IstNormalInfoartikel As Boolean
        Public Modifyer As Boolean
        Public Normalpreis As Double
        Public HandschriftlichBildName As String
        Public NormalBezeichnung As String
        Public Einkaufspreis As Double
        Public Normalsteuer As Double
        Public BenutzerID As String
        Public AngezeigtTemp As Boolean
        Public ListIndex As Integer
    End Structure

    Public Structure ArtikelStruktur
        Public Artikelnummer As String
        Public Artikelbezeichnung As String
        Public Artikelgruppe As String
        Public Speisenfolge As String
        Public Zusatztext As String
        Public Preis1, Preis2, Preis3, Preis4, Preis5, Preis6 As Double
        Public Steuer1, Steuer2, Steuer3, Steuer4, Steuer5, Steuer6 As Double
        Public VariablerVerkaufspreis As Boolean
        Public Gutschein As Boolean
        Public Modifikator As Boolean
        Public AllergeneInfo As String
        Public Folgeartikel As String
        Public FolgeartikelOpt As String
        Public NurFolgeArtikel As Boolean
        Public Bondrucker1 As String
        Public Bondrucker2 As String
        Public LagerstandAufTaste As Boolean
        Public EAN As String
    End Structure

    Public Structure TischplanElementStruktur
        Public links, oben, breite, hoehe As Integer
        Public Tischnummer As Integer
        Public Color As System.Drawing.Color
        Public TextColor As System.Drawing.Color
        Public BackgroundImageBeschreibung As String
        Public Aktiv As Boolean
    End Structure

    Public Structure EbeneStruktur
        Public EbeneName As String
        Public LinkTaste As Integer
    End Structure

    Public Structure TasteStruktur
        Public Tastenbeschriftung As String
        Public Artikelnummer As String
        Public Funktionsart As Integer
        Public Funktionsunterart As String
        Public nurManager As Boolean
        Public DoppeltGrosseTasten As Boolean
        Public Zielebene As Integer
        Public Menge As Double
        Public Farbe As System.Drawing.Color
    End Structure

    Public Structure PreisebeneStruktur
        Public Nummer As Integer
        Public Bezeichnung As String
        Public Berechnung As Integer
        Public Prozentabzug As Double
        Public Prefix As String
        Public Suffix As String
        Public Berechtigung As Integer
        Public Gueltigkeit As Integer
        Public Artikelgruppe As Integer
    End Structure

    Public Structure ZahlungsartStruktur
        Public Nummer As Integer
        Public Bezeichnung As String
        Public Prefix As String
        Public aufZimmer As Boolean
        Public variableProzente As Boolean
        Public Zahlungsterminal As String
    End Structure

    Public Structure ZimmerStruktur
        Public Buchungsnummer As String
        Public Gastname As String
        Public Zimmernummer As String
    End Structure

    ''' <summary>
    ''' ZeigeFernabruf lists these entries from slot 1 up to the first empty Buchungsnummer. Tapping
    ''' an entry flips Abruf, and the list then shows it with a leading "# ".
    ''' </summary>
    Public Structure FerndisplayStruktur
        Public Buchungsnummer As String
        Public PLU As String
        Public Bezeichnung As String
        Public FerndisplayKennung As String
        Public Abruf As Boolean
        Public ReserveID As Long
    End Structure

    Public ProgrammSettings As ProgrammSettingsStruktur
    Public Empfangsdaten As EmpfangsdatenStruktur
    Public PDABediener As BedienerStruktur
    ''' <summary>
    ''' In VB, array bounds name the last index, so this array has 2001 elements, numbered 0 to
    ''' 2000.
    ''' </summary>
    Public Tischliste(2000) As TischStruktur
    ''' <summary>
    ''' 1001 elements. The form's loops run from 1 to MaxArtikelAufTischEver, so slot 0 is never
    ''' visited by them.
    ''' </summary>
    Public TischArtikelListe(MaxArtikelAufTischEver) As TischArtikelStruktur
    ''' <summary>
    ''' Declared without bounds, so it holds Nothing until it is sized. The form scans it from 1 to
    ''' MaxArtikelAnzahlLoaded.
    ''' </summary>
    Public Artikelliste() As ArtikelStruktur
    Public TischplanElemente(200) As TischplanElementStruktur
    Public PDAEbenen() As EbeneStruktur
    Public MenueEbenen(4) As Integer
    Public PDAFlexXTasten() As TasteStruktur
    Public Preisebenen() As PreisebeneStruktur
    Public Zahlungsarten() As ZahlungsartStruktur
    Public Zimmer() As ZimmerStruktur
    Public Ferndisplay() As FerndisplayStruktur

    ''' <summary>
    ''' The form shows this text whenever GetFernDisplayTCP or SendFerndisplayTCP returns a
    ''' non-empty string.
    ''' </summary>
    Public GlobalCommError As String = ""
    Public KommunikationsHinweis As Boolean
    Public MaxTischAnzahlLoaded As Integer
    ''' <summary>
    ''' Highest used slot in TischArtikelListe. A split fills slot value + 1 field by field before
    ''' raising this counter.
    ''' </summary>
    Public MaxArtikelAufTischLoaded As Integer
    Public MaxArtikelEintraege As Integer
    Public MaxArtikelAnzahlLoaded As Integer
    Public ArtikelKumuliertSenden As Boolean
    Public Tischplanname(4) As String
    Public SplittTouchEbene As Integer
    Public ZeigeFertig As Boolean

    Public TabletLizenzAufKasseVollversion As Boolean
    Public NichtZugelassen As Boolean
    Public Bildschirmaufloesungfalsch As Boolean
    Public Demomodus As Boolean
    Public GlobalDemomodus As Boolean
    Public DemoTastenZaehler As Integer
    Public DemoModusRechnungszaehler As Integer

    Public BatterieStand As Integer
    Public GlobalBatStand As Integer
    Public Global_Width, Global_Height As Integer

    Public Tischnummer As Integer
    Public BefindetSichInTischOeffnen As Boolean
    Public TischSplittWiedereinstieg As Integer
    Public HappyHourPreisEbene As Integer
    Public GlobalGesamtSumme, GlobalUnterTischGesamtSumme As Double
    Public WarImUmsetzen, TischAnsichtLight, TischAnsichtUltraLight As Boolean
    Public LetzterGrafischerTischplan, LetzterNumerischerTischplan As Integer
    Public LetzteCommunikationStartMS, LetzteCommunikationEndMS, LetzteCommunikationDauerMS As Integer

    Public NavigationsSeiten(500) As Integer
    Public NavigationsTiefe As Integer
    Public GewaehlteModifikation As String = ""
    Public FolgeArtikelNummernInListe(1000) As String
    Public FolgeArtikelBezeichnungenInListe(1000) As String
    'Gänge 1..10 (wie Speisenfolge der Artikel) und Allergencodes 1..20 (wie AllergeneInfo der Artikel)
    Public Speisenfolgen() As String = {"", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"}
    ''' <summary>
    ''' Index 0 and the last six entries are empty strings. InStr finds an empty search string
    ''' everywhere, so ZeigeAllergikerArtikel lists nothing while an empty entry is selected.
    ''' </summary>
    Public Allergene() As String = {"", "A", "B", "C", "D", "E", "F", "G", "H", "L", "M", "N", "O", "P", "R", "", "", "", "", "", ""}

    Public NummernEingabe_Titel, NummernEingabe_AbbruchButton, NummernEingabe_OKButton As String
    Public NummernEingabe_RueckgabeString As String = ""
    Public ZimmerNummerEingabe As String = ""

    'Akkustand in Prozent, 101 = kein Akku (falsche Hardwareplattform)
    Public Function PruefeBatteriestand() As Integer
        Try
            Dim energieStatus As PowerStatus = SystemInformation.PowerStatus
            ' NoSystemBattery is a flag bit, so it is tested by masking, while Unknown is compared
            ' as a whole value. Either case gives 101.
            If (energieStatus.BatteryChargeStatus And BatteryChargeStatus.NoSystemBattery) <> 0 Or energieStatus.BatteryChargeStatus = BatteryChargeStatus.Unknown Then
                GlobalBatStand = 101
            Else
                ' BatteryLifePercent is a fraction from 0 to 1, so 0.75 becomes 75.
                GlobalBatStand = CInt(energieStatus.BatteryLifePercent * 100)
            End If
        Catch ex As NotImplementedException
            GlobalBatStand = 101
        End Try
        Return GlobalBatStand
    End Function

    'Hardware-ID des Geräts: Rechnername und erste Netzwerkkarte, als Prüfsumme
    Public Function DeviceHardwareID() As String
        Dim Kennung As String = Environment.MachineName
        ' Interfaces are sorted by Id so the same adapter is picked on each call, whatever the
        ' enumeration order. The first one that is not loopback and has a non-empty hardware
        ' address is appended. With none, only the machine name is hashed.
        For Each nic In System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces().OrderBy(Function(n) n.Id)
            If nic.NetworkInterfaceType <> System.Net.NetworkInformation.NetworkInterfaceType.Loopback AndAlso nic.GetPhysicalAddress().GetAddressBytes().Length > 0 Then
                Kennung &= nic.GetPhysicalAddress().ToString()
                Exit For
            End If
        Next
        Using md5 As System.Security.Cryptography.MD5 = System.Security.Cryptography.MD5.Create()
            ' MD5 yields 16 bytes, but only the first 8 are formatted. That gives "AB-CD-…" with
            ' 23 characters, and removing the dashes leaves 16 hex characters.
            Return BitConverter.ToString(md5.ComputeHash(System.Text.Encoding.UTF8.GetBytes(Kennung)), 0, 8).Replace("-", "")
        End Using
    End Function

    'erste IPv4-Adresse einer aktiven Netzwerkkarte
    Public Function LokaleIP() As String
        For Each nic In System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
            ' Adapters that are not up, and loopback adapters, are skipped.
            If nic.OperationalStatus <> System.Net.NetworkInformation.OperationalStatus.Up OrElse nic.NetworkInterfaceType = System.Net.NetworkInformation.NetworkInterfaceType.Loopback Then Continue For
            For Each adresse In nic.GetIPProperties().UnicastAddresses
                ' Returns the first IPv4 unicast address of the first qualifying adapter. IPv6
                ' addresses are ignored.
                If adresse.Address.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork Then Return adresse.Address.ToString()
            Next
        Next
        Return System.Net.IPAddress.Loopback.ToString()
    End Function

    ''' <summary>
    ''' Copies the stored values into ProgrammSettings and KommunikationsHinweis. Until this runs,
    ''' those fields hold their default values.
    ''' </summary>
    Public Sub LadeSettings()
        ProgrammSettings.GeraeteID = My.Settings.GeraeteID
        ProgrammSettings.Serveradresse = My.Settings.Serveradresse
        ProgrammSettings.Portnummer = My.Settings.Portnummer
        ProgrammSettings.TCPTimeout = My.Settings.TCPTimeout
        ProgrammSettings.ZweimalVersuchen = My.Settings.ZweimalVersuchen
        ProgrammSettings.AlternativeNavigation = My.Settings.AlternativeNavigation
        ProgrammSettings.Handelskassenmodus = My.Settings.Handelskassenmodus
        KommunikationsHinweis = My.Settings.KommunikationsHinweis
    End Sub

    ''' <summary>
    ''' Mirrors LadeSettings in the other direction. The values are persisted only by the Save call
    ''' at the end.
    ''' </summary>
    Public Sub SpeichereSettings()
        My.Settings.GeraeteID = ProgrammSettings.GeraeteID
        My.Settings.Serveradresse = ProgrammSettings.Serveradresse
        My.Settings.Portnummer = ProgrammSettings.Portnummer
        My.Settings.TCPTimeout = ProgrammSettings.TCPTimeout
        My.Settings.ZweimalVersuchen = ProgrammSettings.ZweimalVersuchen
        My.Settings.AlternativeNavigation = ProgrammSettings.AlternativeNavigation
        My.Settings.Handelskassenmodus = ProgrammSettings.Handelskassenmodus
        My.Settings.KommunikationsHinweis = KommunikationsHinweis
        My.Settings.Save()
    End Sub

End Module

'Verbindungsaufbau zur Kasse mit Zeitlimit
Public Class cliConnector
    Public Function Connect(ByVal endpoint As System.Net.IPEndPoint, ByVal TimeoutMS As Integer) As System.Net.Sockets.TcpClient
        Dim client As New System.Net.Sockets.TcpClient
        ' The connection is started asynchronously so the wait below can be given a time limit.
        Dim verbindung As IAsyncResult = client.BeginConnect(endpoint.Address, endpoint.Port, Nothing, Nothing)
        ' WaitOne returns False when TimeoutMS passes first. The client is then closed and a
        ' SocketException with TimedOut is thrown, so callers get a single exception type for a
        ' timeout.
        If Not verbindung.AsyncWaitHandle.WaitOne(TimeoutMS) Then
            client.Close()
            Throw New System.Net.Sockets.SocketException(System.Net.Sockets.SocketError.TimedOut)
        End If
        ' EndConnect completes the attempt and throws if it was refused or failed. On success the
        ' caller owns the open client and must close it.
        client.EndConnect(verbindung)
        Return client
    End Function
End Class
