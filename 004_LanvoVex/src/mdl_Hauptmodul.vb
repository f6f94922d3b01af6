''' <summary>
''' Holds the client's program-wide state in public structures, arrays and fields that other code
''' reads and writes directly, plus helpers that touch the device and its settings. LadeSettings
''' copies stored settings into ProgrammSettings and corrects the TCP timeout; SpeichereSettings
''' writes them back and saves. The tests set the stored settings first and call LadeSettings before
''' any form opens. Other helpers probe for a licence module through the native "lc" library, read
''' the battery level, find a network hardware address and start the on-screen keyboard.
''' cliConnector opens a TcpClient and gives up after a wait given in milliseconds.
''' </summary>
Module mdl_Hauptmodul

    ''Strukturen
    Public Structure Einstellungen
        ''' <summary>
        ''' ProgrammSettings holds the single instance; LadeSettings and SpeichereSettings move the
        ''' fields from GeraeteID through AlternativeNavigation to and from My.Settings.
        ''' </summary>
        Dim GeraeteID As String
        Dim Serveradresse As String
        Dim Portnummer As Integer
        ''' <summary>
        ''' LadeSettings keeps this within 3..15 and replaces anything outside that range with 10.
        ''' </summary>
        Dim TCPTimeout As Integer
        Dim ZweimalVersuchen As Boolean
        Dim Handelskassenmodus As Boolean
        Dim AlternativeNavigation As Boolean
        Dim ArtDerTischAnsicht As Integer
    End Structure

    ''' <summary>
    ''' The fields mirror the keys of the pipe-separated requests the tests send, such as USER,
    ''' TABLE and VALUE; Empfangsdaten holds the module's single instance.
    ''' </summary>
    Public Structure PDAEmpfangsdaten
        Dim Fehlermeldung As String
        Dim IstOk As Boolean
        Dim DEVICEID As String
        Dim CMD As String
        Dim USER As Integer
        Dim USERNAME As String
        Dim DESTTABLE As Integer
        Dim TABLE As Integer
        Dim PAYMENT_METHODE As String
        Dim VALUE As String
        Dim DATA As String
    End Structure

    ''' <summary>
    ''' PDABediener holds the module's single instance; in the tests the operator who logs in with
    ''' code 2222 is refused a quantity below the amount already sent.
    ''' </summary>
    Public Structure Bediener
        Dim Name As String
        Dim Benutzer_ID As Integer
        Dim gesperrt As Boolean
        Dim ManagerRecht As Boolean
        Dim StornoRecht As Boolean
        Dim PreisAenderungsRecht As Boolean
        Dim AlleTischnummernRecht As Boolean
        Dim Revierzwang As Boolean
        Dim RevierzwangVonTisch As Integer
        Dim RevierzwangBisTisch As Integer
        Dim Sonderberechtigung1 As Boolean
        Dim Sonderberechtigung2 As Boolean
        Dim Sonderberechtigung3 As Boolean
        Dim SofortstornoVerbieten As Boolean
    End Structure

    Public Structure Tisch
        Dim Bediener As Integer
        Dim Summe As Double
        Dim Name As String
        Dim belegt As Boolean
        Dim sichtbar As Boolean
    End Structure

    ''' <summary>
    ''' In the tests Untertisch is the seat number, with 0 for rows without a seat, and Normalpreis
    ''' keeps the catalogue price when Preis was typed in (8 against 9.90). A modifier row carries
    ''' its main row's InterneID in InterneSubID, and an unlinked row shows -1.
    ''' </summary>
    Public Structure TischArtikel
        Dim Artikelnummer As String
        Dim Bezeichnung As String
        Dim Zusatztext As String
        Dim Preis As Double
        Dim Menge As Double
        Dim Artikelgruppe As String
        Dim InterneID As Integer
        Dim InterneSubID As Integer
        Dim Speisenfolge As String
        Dim Steuer As Double
        Dim Untertisch As Integer
        Dim MengeSchonGebucht As Double
        Dim Drucker1 As String
        Dim Drucker2 As String
        Dim IstNormalInfoartikel As Boolean
        Dim Modifyer As Boolean
        Dim Normalpreis As Double
        ''' <summary>
        ''' In the tests a saved drawing for table 26, row 1 is named B26_1.
        ''' </summary>
        Dim HandschriftlichBildName As String
        Dim NormalBezeichnung As String
        Dim Einkaufspreis As Double
        Dim Normalsteuer As Double
        Dim BenutzerID As String
        Dim AngezeigtTemp As Boolean
        Dim ListIndex As Integer
    End Structure

    Public Structure TischplanElement
        Dim links As Integer
        Dim oben As Integer
        Dim breite As Integer
        Dim hoehe As Integer
        Dim Tischnummer As Integer
        Dim Color As Color
        Dim TextColor As Color
        Dim BackgroundImageBeschreibung As String
        Dim Aktiv As Boolean
    End Structure

    Public Structure TouchEbene
        Dim EbeneName As String
        Dim LinkTaste As Integer
    End Structure

    Public Structure TouchTaste
        Dim Tastenbeschriftung As String
        Dim Artikelnummer As String
        Dim Funktionsart As Integer
        Dim Funktionsunterart As String
        Dim nurManager As Boolean
        Dim DoppeltGrosseTasten As Boolean
        Dim Zielebene As Integer
        Dim Menge As Double
        Dim Farbe As Color
    End Structure

    ''' <summary>
    ''' The tests look articles up in Artikelliste by Artikelnummer with Array.FindIndex.
    ''' </summary>
    Public Structure Artikel
        Dim Artikelnummer As String
        Dim Artikelbezeichnung As String
        Dim Artikelgruppe As String
        Dim Speisenfolge As String
        Dim Zusatztext As String
        Dim Preis1 As Double
        Dim Preis2 As Double
        Dim Preis3 As Double
        Dim Preis4 As Double
        Dim Preis5 As Double
        Dim Preis6 As Double
        Dim Steuer1 As Double
        Dim Steuer2 As Double
        Dim Steuer3 As Double
        Dim Steuer4 As Double
        Dim Steuer5 As Double
        Dim Steuer6 As Double
        Dim VariablerVerkaufspreis As Boolean
        Dim Gutschein As Boolean
        Dim Modifikator As Boolean
        Dim AllergeneInfo As String
        Dim Folgeartikel As String
        ''' <summary>
        ''' The tests fill this with comma-separated article numbers, such as "M99,M10,M12".
        ''' </summary>
        Dim FolgeartikelOpt As String
        Dim NurFolgeArtikel As Boolean
        Dim Bondrucker1 As String
        Dim Bondrucker2 As String
        Dim LagerstandAufTaste As Boolean
        Dim EAN As String
    End Structure

    Public Structure Preisebene
        Dim Nummer As Integer
        Dim Bezeichnung As String
        Dim Berechnung As Integer
        Dim Prozentabzug As Double
        Dim Prefix As String
        Dim Suffix As String
        Dim Berechtigung As Integer
        Dim Gueltigkeit As Integer
        Dim Artikelgruppe As Integer
    End Structure

    Public Structure Hotelzimmer
        Dim Buchungsnummer As String
        Dim Gastname As String
        Dim Zimmernummer As String
    End Structure

    Public Structure Zahlungsart
        Dim Nummer As Integer
        Dim Bezeichnung As String
        Dim Prefix As String
        Dim aufZimmer As Boolean
        Dim variableProzente As Boolean
        Dim Zahlungsterminal As String
    End Structure

    Public Structure FerndisplayEintrag
        Dim Buchungsnummer As String
        Dim PLU As String
        Dim Bezeichnung As String
        Dim FerndisplayKennung As String
        Dim Abruf As Boolean
        Dim ReserveID As Long
    End Structure

    ''Konstanten
    Public Const MaxArtikelAufTischEver As Integer = 1000
    Public Const MaxPreisebenenAnzahl As Integer = 999
    Public Const MaxZahlungsartenAnzahl As Integer = 999

    ''Globale Daten
    Public ProgrammSettings As Einstellungen
    Public Empfangsdaten As PDAEmpfangsdaten
    Public PDABediener As Bediener
    ''' <summary>
    ''' VB array bounds are upper indexes, so Tischliste has 2001 entries, 0..2000, and the other
    ''' arrays below likewise have one more entry than the number shown.
    ''' </summary>
    Public Tischliste(2000) As Tisch
    ''' <summary>
    ''' Rows are kept from index 1 on: the tests read indexes 1 through MaxArtikelAufTischLoaded,
    ''' and the newest booking sits at index MaxArtikelAufTischLoaded.
    ''' </summary>
    Public TischArtikelListe(MaxArtikelAufTischEver) As TischArtikel
    Public TischplanElemente(200) As TischplanElement
    Public PDAEbenen(201) As TouchEbene
    Public MenueEbenen(4) As Integer
    Public PDAFlexXTasten(3601) As TouchTaste
    Public Artikelliste(1) As Artikel
    Public Preisebenen(MaxPreisebenenAnzahl) As Preisebene
    Public Zimmer(1000) As Hotelzimmer
    Public Zahlungsarten(MaxZahlungsartenAnzahl) As Zahlungsart
    Public Ferndisplay(1000) As FerndisplayEintrag
    Public Tischplanname(4) As String
    Public NavigationsSeiten(500) As Integer
    Public NavigationsTiefe As Integer
    Public FolgeArtikelNummernInListe(1000) As String
    Public FolgeArtikelBezeichnungenInListe(1000) As String
    'Gänge 1..10 (wie Speisenfolge der Artikel) und Allergencodes 1..20 (wie AllergeneInfo der Artikel)
    Public Speisenfolgen() As String = {"", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"}
    ''' <summary>
    ''' There are 21 entries: index 0 is empty, 1..14 hold letters, and 15..20 are empty.
    ''' </summary>
    Public Allergene() As String = {"", "A", "B", "C", "D", "E", "F", "G", "H", "L", "M", "N", "O", "P", "R", "", "", "", "", "", ""}

    Public GlobalCommError As String = ""
    Public KommunikationsHinweis As Boolean
    Public Tischnummer As Integer
    ''' <summary>
    ''' Number of rows currently loaded into TischArtikelListe, and also the index of the last of
    ''' them.
    ''' </summary>
    Public MaxArtikelAufTischLoaded As Integer
    ''' <summary>
    ''' In the tests the article list on the booking form shows exactly this many entries.
    ''' </summary>
    Public MaxArtikelAnzahlLoaded As Integer
    Public MaxTischAnzahlLoaded As Integer
    Public MaxArtikelEintraege As Integer
    Public BefindetSichInTischOeffnen As Boolean
    Public Demomodus As Boolean
    Public TabletLizenzAufKasseVollversion As Boolean = False
    Public NichtZugelassen As Boolean
    Public BatterieStand As Integer
    Public GlobalBatStand As Integer
    Public DeviceHardwareID As String = ""
    Public LetzterNumerischerTischplan As Integer
    Public LetzterGrafischerTischplan As Integer
    Public TischAnsichtLight As Boolean
    Public TischAnsichtUltraLight As Boolean
    Public Global_Width As Integer
    Public Global_Height As Integer
    Public GlobalGesamtSumme As Double
    Public GlobalUnterTischGesamtSumme As Double
    Public TischSplittWiedereinstieg As Integer
    Public WarImUmsetzen As Boolean
    Public HappyHourPreisEbene As Integer
    Public GewaehlteModifikation As String = ""
    Public SplittTouchEbene As Integer
    Public ZeigeFertig As Boolean
    Public ArtikelKumuliertSenden As Boolean
    Public ZimmerNummerEingabe As String = ""
    Public LetzteCommunikationStartMS As Integer
    Public LetzteCommunikationEndMS As Integer
    Public LetzteCommunikationDauerMS As Integer
    ''' <summary>
    ''' The tests reset both counters to 0 before each visit. From there, eleven presses of an
    ''' article key book in demo mode and the twelfth is refused.
    ''' </summary>
    Public DemoTastenZaehler As Integer
    Public DemoModusRechnungszaehler As Integer
    Public NummernEingabe_Titel As String = ""
    Public NummernEingabe_AbbruchButton As String = ""
    Public NummernEingabe_OKButton As String = ""
    Public NummernEingabe_RueckgabeString As String = ""

    ''USB-Lizenzmodul (Dongle)
    Declare Function LC_open Lib "lc" (ByVal vendor As Integer, ByVal index As Integer, ByRef handle As Integer) As Integer
    Declare Function LC_close Lib "lc" (ByVal handle As Integer) As Integer

    ''' <summary>
    ''' Any exception, such as the library failing to load, counts as "no module". A module that
    ''' LC_open opens with result 0 is closed at once, so no handle stays open.
    ''' </summary>
    Public Function PruefeDongle() As Boolean
        ''True, wenn kein Lizenzmodul gefunden wird
        Dim handle As Integer
        Try
            If LC_open(0, 0, handle) = 0 Then
                LC_close(handle)
                Return False
            End If
        Catch
        End Try
        Return True
    End Function

    Public Function PruefeBatteriestand() As Integer
        ''Akkustand in Prozent; 101 = kein Akku (Netzbetrieb)
        Try
            ' Both NoSystemBattery and Unknown count as mains power. The value 101 cannot be a
            ' real percentage, so callers can tell it apart from any percentage.
            Dim energieStatus As PowerStatus = SystemInformation.PowerStatus
            If energieStatus.BatteryChargeStatus = BatteryChargeStatus.NoSystemBattery Or energieStatus.BatteryChargeStatus = BatteryChargeStatus.Unknown Then
                GlobalBatStand = 101
            Else
                ' BatteryLifePercent is a fraction from 0 to 1, so 0.87 becomes 87. The result is
                ' also stored in GlobalBatStand as a side effect.
                GlobalBatStand = CInt(energieStatus.BatteryLifePercent * 100)
            End If
        Catch
            GlobalBatStand = 101
        End Try
        Return GlobalBatStand
    End Function

    ''' <summary>
    ''' A failed start is swallowed, so the call does nothing when no osk.exe can be found. The
    ''' tests put their own osk.exe first on PATH to watch this call.
    ''' </summary>
    Public Sub ZeigeOnScreenTastatur()
        Try
            Process.Start("osk.exe")
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Must run before anything reads ProgrammSettings or calls SpeichereSettings, because until
    ''' then the structure holds only default values.
    ''' </summary>
    Public Sub LadeSettings()
        ProgrammSettings.GeraeteID = My.Settings.GeraeteID
        ProgrammSettings.Serveradresse = My.Settings.Serveradresse
        ProgrammSettings.Portnummer = My.Settings.Portnummer
        ProgrammSettings.TCPTimeout = My.Settings.TCPTimeout
        ' A stored value of 0 or 20 becomes 10, while 3 and 15 are kept.
        If ProgrammSettings.TCPTimeout < 3 Or ProgrammSettings.TCPTimeout > 15 Then ProgrammSettings.TCPTimeout = 10
        ProgrammSettings.ZweimalVersuchen = My.Settings.ZweimalVersuchen
        ProgrammSettings.Handelskassenmodus = My.Settings.Handelskassenmodus
        ProgrammSettings.AlternativeNavigation = My.Settings.AlternativeNavigation
        KommunikationsHinweis = My.Settings.KommunikationsHinweis
    End Sub

    ''' <summary>
    ''' Whatever ProgrammSettings holds is written back, so a timeout corrected by LadeSettings is
    ''' saved in its corrected form.
    ''' </summary>
    Public Sub SpeichereSettings()
        My.Settings.GeraeteID = ProgrammSettings.GeraeteID
        My.Settings.Serveradresse = ProgrammSettings.Serveradresse
        My.Settings.Portnummer = ProgrammSettings.Portnummer
        My.Settings.TCPTimeout = ProgrammSettings.TCPTimeout
        My.Settings.ZweimalVersuchen = ProgrammSettings.ZweimalVersuchen
        My.Settings.Handelskassenmodus = ProgrammSettings.Handelskassenmodus
        My.Settings.AlternativeNavigation = ProgrammSettings.AlternativeNavigation
        My.Settings.KommunikationsHinweis = KommunikationsHinweis
        My.Settings.Save()
    End Sub

    Public Function ErmittleDeviceHardwareID() As String
        ''Hardware-ID des Geräts: MAC-Adresse der ersten Netzwerkkarte
        Try
            ' Interfaces are taken in the order the system lists them, and the first one that
            ' qualifies wins.
            For Each Karte As System.Net.NetworkInformation.NetworkInterface In System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
                Dim Adresse As String = Karte.GetPhysicalAddress().ToString()
                ' The address string is the hex digits without separators. Loopback interfaces are
                ' skipped, as are addresses that are empty or all zeros.
                If Karte.NetworkInterfaceType <> System.Net.NetworkInformation.NetworkInterfaceType.Loopback And Adresse <> "" And Adresse <> "000000000000" Then Return Adresse
            Next
        Catch
        End Try
        ' Used when no interface qualifies or when the enumeration throws.
        Return Environment.MachineName
    End Function

End Module

''' <summary>
''' Connect blocks for at most the given time, unlike a plain TcpClient.Connect. The caller owns the
''' returned client and must close it.
''' </summary>
Public Class cliConnector
    ''Verbindungsaufbau mit Zeitlimit
    Public Function Connect(ByVal remoteEndPoint As System.Net.IPEndPoint, ByVal TimeoutTime As Integer) As System.Net.Sockets.TcpClient
        Dim client As New System.Net.Sockets.TcpClient
        ' The attempt runs in the background, so the wait below can cut it off.
        Dim ergebnis As IAsyncResult = client.BeginConnect(remoteEndPoint.Address, remoteEndPoint.Port, Nothing, Nothing)
        ' TimeoutTime is in milliseconds. WaitOne returns False when the time runs out before the
        ' attempt ends.
        If Not ergebnis.AsyncWaitHandle.WaitOne(TimeoutTime, False) Then
            ' Closing the client abandons the pending attempt before the TimeoutException leaves
            ' the method.
            client.Close()
            Throw New TimeoutException("Verbindung zu " & remoteEndPoint.ToString & " nicht möglich")
        End If
        ' EndConnect finishes the attempt and rethrows its error, for example a refused
        ' connection, so only a connected client is returned.
        client.EndConnect(ergebnis)
        Return client
    End Function
End Class
