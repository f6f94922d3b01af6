Imports System.Net.Sockets

''' <summary>
''' Exchanges pipe-delimited command strings with a register server over TCP and loads the answers
''' into module-wide arrays and records that the forms share. TCPSenden sends one request, reads
''' until the "|#" terminator, retries on some failures and returns either the reply or the marker
''' "COMFEHLER", with a reason in GlobalCommError. Each command function builds its request from
''' ProgrammSettings.GeraeteID and PDABediener.Benutzer_ID, which HoleBedienerInfosAusXMLDaten fills
''' from XML. It passes the request to TCPSenden, splits the reply into Empfangsdaten with
''' EmpfangeneDatenAufteilen, and then cuts the tab-separated DATA field into fixed-width records.
''' Most of them return "" on success and an error text otherwise.
''' </summary>
Module mdl_AllgemeineFunktionen

    ''' <summary>
    ''' Returns the raw reply text including its "|#" end, or "COMFEHLER" when the address is
    ''' invalid or the exchange failed. The message is sent exactly as given, so callers supply the
    ''' leading "#" and the closing "|#" themselves.
    ''' </summary>
    Public Function TCPSenden(ByVal message As String) As String

        ''Aufbau und Verschicken des TCP-Kommandos
        ''für PDA-Sync

        ''''Hinweis''''
        ' Application.DoEvents wird während TCPSenden aufgerufen;
        ' das ist nötig wegen der Anzeige des Hinweisfeldes.

        ''''''Vorlauf
        ' Hinweis auf Benutzer, dass etwas in Arbeit ist


        If KommunikationsHinweis = True Then
            ' Only the first visible form in this fixed order gets the progress panel and timeout
            ' label. The hide block at the end checks the same order, so it reaches the same form
            ' as long as visibility hasn't changed during the call.
            If frm_buchen.Visible Then
                'Maximale Zeit anzeigen
                frm_buchen.lbl_timeout.Text = (ProgrammSettings.TCPTimeout * 1000).ToString & " ms"
                'Fortschrittsbalken anzeigen
                frm_buchen.Panel_sendenempfangen.Visible = True
            ElseIf frm_Tischuebersicht.Visible Then
                'Maximale Zeit anzeigen
                frm_Tischuebersicht.lbl_timeout.Text = (ProgrammSettings.TCPTimeout * 1000).ToString & " ms"
                'Fortschrittsbalken anzeigen
                frm_Tischuebersicht.Panel_sendenempfangen.Visible = True
            ElseIf frm_Setup.Visible Then
                'Maximale Zeit anzeigen
                frm_Setup.lbl_timeout.Text = (ProgrammSettings.TCPTimeout * 1000).ToString & " ms"
                'Fortschrittsbalken anzeigen
                frm_Setup.Panel_sendenempfangen.Visible = True

            ElseIf frm_Manager.Visible Then
                'Maximale Zeit anzeigen
                frm_Manager.lbl_timeout.Text = (ProgrammSettings.TCPTimeout * 1000).ToString & " ms"
                'Fortschrittsbalken anzeigen
                frm_Manager.Panel_sendenempfangen.Visible = True
            ElseIf frm_Hauptform.Visible Then
                'Maximale Zeit anzeigen
                frm_Hauptform.lbl_timeout.Text = (ProgrammSettings.TCPTimeout * 1000).ToString & " ms"
                'Fortschrittsbalken anzeigen
                frm_Hauptform.Panel_sendenempfangen.Visible = True
            ElseIf frm_ZimmerAuswahl.Visible Then
                'Maximale Zeit anzeigen
                frm_ZimmerAuswahl.lbl_timeout.Text = (ProgrammSettings.TCPTimeout * 1000).ToString & " ms"
                'Fortschrittsbalken anzeigen
                frm_ZimmerAuswahl.Panel_sendenempfangen.Visible = True
            End If
            ' Lets the form repaint so the panel appears before the blocking socket work starts;
            ' queued messages, including user input, are processed here too.
            Application.DoEvents()
        End If


        '''''''Allgemeinen Daten setzen
        Dim receivedMessage As String = "" 'receivedMessage: Empfangener String; vorher stets auf LeerString initialisieren, da er gleich als func. Rückgabe dient
        ' Counts passes through NochmalCOMVersuch; the error handler sets it to 3 to stop any
        ' further retry.
        Dim TryZaehler As Integer = 0
        Dim TCPSendendAktuelleZeitMS As Integer = 0
        Dim AktuellerTCPDurchgangDauerMS As Integer = 0
        ' All tick values below are masked with Integer.MaxValue, so they stay non-negative even
        ' after Environment.TickCount has wrapped to a negative number.
        Dim TCPSendenStartZeitDetailMS As Integer = 0

        ''Socket initialisieren
        Dim ipadr As System.Net.IPAddress = System.Net.IPAddress.Parse("10.0.0.127")
        Try
            ' IPAddress.Parse accepts only literal IPv4 or IPv6 text, so a host name in
            ' Serveradresse also lands in the Catch.
            ipadr = System.Net.IPAddress.Parse(ProgrammSettings.Serveradresse)
        Catch
            ' Address errors end the call at once: no retry, no LetzteCommunikationStartMS stamp,
            ' and GlobalCommError gets the address message instead of being cleared.
            receivedMessage = "COMFEHLER"
            GlobalCommError = "IP-Adresse " & ProgrammSettings.Serveradresse & " ist nicht inkorrekt!"
            If KommunikationsHinweis = True Then
                ' Hides the panel again, checking the forms in the same order used when it was
                ' shown.
                If frm_buchen.Visible Then
                    frm_buchen.Panel_sendenempfangen.Visible = False
                ElseIf frm_Tischuebersicht.Visible Then
                    frm_Tischuebersicht.Panel_sendenempfangen.Visible = False
                ElseIf frm_Setup.Visible Then
                    frm_Setup.Panel_sendenempfangen.Visible = False
                ElseIf frm_Manager.Visible Then
                    frm_Manager.Panel_sendenempfangen.Visible = False
                ElseIf frm_Hauptform.Visible Then
                    frm_Hauptform.Panel_sendenempfangen.Visible = False
                ElseIf frm_ZimmerAuswahl.Visible Then
                    frm_ZimmerAuswahl.Panel_sendenempfangen.Visible = False
                End If

            End If

            TCPSenden = receivedMessage
            Exit Function
        End Try

        ' The port is used as configured; IPEndPoint throws for values outside 0–65535, and this
        ' line sits outside any Try.
        Dim remoteEndPoint As New System.Net.IPEndPoint(ipadr, ProgrammSettings.Portnummer)  'remoteEndPoint: Endpoint
        ' Forces the timeout into 3–15 seconds; a value such as 0 or 20 becomes 10 and is written
        ' back to ProgrammSettings, so later calls see 10 as well.
        If ProgrammSettings.TCPTimeout < 3 Or ProgrammSettings.TCPTimeout > 15 Then ProgrammSettings.TCPTimeout = 10
        ' Same timeout in milliseconds, used for the connect and for the retry check, e.g. 10
        ' gives 10000.
        Dim TimeoutTime As Integer = ProgrammSettings.TCPTimeout * 1000
        ' Cleared only once the address has parsed, so after a successful exchange callers read an
        ' empty GlobalCommError.
        GlobalCommError = ""

        ''TCP-Kommunikation aufbauen - bei Fehler ggf. wiederholen

NochmalCOMVersuch:

        ''Zählen des TCP-Durchgangs
        TryZaehler = TryZaehler + 1

        Try

            ' Start time of this pass; subtracted from the end time after a completed read to give
            ' AktuellerTCPDurchgangDauerMS.
            TCPSendenStartZeitDetailMS = Environment.TickCount And Integer.MaxValue

            'TcpConnect
            Dim TcpConn As New TcpClient
            ' A failed connect is swallowed here; TcpConn stays the unconnected client created
            ' above, GetStream then throws InvalidOperationException, and the outer Catch turns
            ' that into COMFEHLER.
            Try
                ' cliConnector.Connect gets the endpoint and the timeout in milliseconds and
                ' returns the client used for the rest of this pass.
                Dim myConnector As cliConnector = New cliConnector
                TcpConn = myConnector.Connect(remoteEndPoint, TimeoutTime)
            Catch ex As Exception

            End Try

            'Senden
            Dim bytesToSend As Byte() = System.Text.Encoding.GetEncoding(1252).GetBytes(message)
            ' Requests and replies both use code page 1252, so the register side must use the same
            ' single-byte encoding.
            Dim streamToServer As System.Net.Sockets.NetworkStream = TcpConn.GetStream()
            ' The whole request goes out in one Write; no length prefix or terminator is added
            ' here, so framing comes only from the text the caller built.
            streamToServer.Write(bytesToSend, 0, bytesToSend.Length) 'hier wird die Nachricht an den Server versendet

            'Empfangen
            Dim bytesReceived As Byte()
            ' Reset on every pass, so a retry does not append to the COMFEHLER marker left by a
            ' failed pass.
            receivedMessage = String.Empty
            Dim iAnzahlGelesen As Integer = 0
            ' Chunks are appended before the terminator test, so a reply split over several reads,
            ' even with "|#" divided between two chunks, is still recognised.
            While True
                If Not streamToServer.CanRead Then
                    Exit While
                End If
                ' VB array sizes name the upper index, so this allocates ReceiveBufferSize + 1
                ' bytes; Read fills at most ReceiveBufferSize of them.
                bytesReceived = New Byte(TcpConn.ReceiveBufferSize) {} '+1 wegen string length minus eins
                ' Read blocks until at least one byte arrives or the peer closes; a count of 0
                ' means the connection was closed.
                iAnzahlGelesen = streamToServer.Read(bytesReceived, 0, TcpConn.ReceiveBufferSize)
                ''Verbindung ohne Endezeichen geschlossen: wie ein abgebrochener Empfang behandeln
                If iAnzahlGelesen = 0 Then Throw New IO.IOException()

                ' Only the bytes actually read are decoded, so the unused tail of the buffer adds
                ' nothing to the text.
                receivedMessage = receivedMessage & System.Text.Encoding.GetEncoding(1252).GetString(bytesReceived, 0, iAnzahlGelesen)
                ''Prüfen, ob empfangene Daten vollständig sind und ggf. Empfangen verlassen
                If InStr(receivedMessage, "|#", CompareMethod.Binary) > 0 Then Exit While
            End While
            bytesReceived = Nothing ''Speicher freimachen
            ' Stream and client are closed after each completed pass, so every request opens a
            ' fresh connection.
            streamToServer.Close()
            streamToServer = Nothing
            TcpConn.Close()
            TcpConn = Nothing

            TCPSendendAktuelleZeitMS = Environment.TickCount And Integer.MaxValue
            ' Duration of a completed pass in milliseconds, e.g. a start of 5000 and an end of
            ' 5350 give 350.
            AktuellerTCPDurchgangDauerMS = TCPSendendAktuelleZeitMS - TCPSendenStartZeitDetailMS

            'Wenn wir hier sind, dann hat es geklappt und die Antwort steht in receivedMessage
            'zum Beispiel das OK vom Buchungsvorgang

            'Empfangsbestätigung
            If frm_buchen.Visible Then
                frm_buchen.Panel_Titel.BackColor = Color.White
                frm_buchen.lbl_Titel.BackColor = Color.White
            End If

        Catch
            ''Fehler auswerten

            Select Case Err.Number
                ' Err.Number comes from the exception caught above. Code 57 leaves TryZaehler
                ' unchanged, so it is the only case that can lead to another pass.
                Case 57
                    receivedMessage = "COMFEHLER"
                    GlobalCommError = "Kasse ist beschäftigt"

                ' Setting TryZaehler to 3 makes the retry check below fail.
                Case 5  '''Das hier scheint Kasse nicht erreichbar zu sein; zu häufig probieren bringt nix!!!
                    receivedMessage = "COMFEHLER"
                    GlobalCommError = "Kasse ist nicht erreichbar"
                    TryZaehler = 3

                Case Else
                    receivedMessage = "COMFEHLER"
                    ' The number and the exception description go into GlobalCommError, so callers
                    ' show the raw error text; no retry follows.
                    GlobalCommError = "unbehandelter Kommunikationsfehler Nr.: " & Err.Number.ToString & " " & Err.Description.ToString
                    TryZaehler = 3

            End Select

        End Try

        ''Wiederholungsprüfung Beginn'
        ''hier kommt der zweimalige Durchlauf; dazu wird auch
        ''geprüft, wie lange die Kommunikation tatsächlich dauerte.

        If receivedMessage = "COMFEHLER" And ProgrammSettings.ZweimalVersuchen = True And TryZaehler < 3 Then
            ' A retry needs COMFEHLER, ZweimalVersuchen set and TryZaehler below 3. If code 57
            ' occurs on every pass, the counter goes 1, 2, 3, giving at most three passes.
            ' AktuellerTCPDurchgangDauerMS is assigned only after a completed read, so after a
            ' failed pass it still holds 0 from its declaration.
            warte(1) ''1 Sekunde warten
            ' GoTo jumps back above the Try; locals keep their values, so TryZaehler keeps
            ' counting across passes.
            If AktuellerTCPDurchgangDauerMS < TimeoutTime Then GoTo NochmalCOMVersuch
        End If
        ''Wiederholungsprüfung Ende

        LetzteCommunikationStartMS = Environment.TickCount And Integer.MaxValue

        'Fortschrittsbalken ausblenden
        If KommunikationsHinweis = True Then
            ' Hides the panel on the same form it was shown on, using the identical order of
            ' checks.
            If frm_buchen.Visible Then
                frm_buchen.Panel_sendenempfangen.Visible = False
            ElseIf frm_Tischuebersicht.Visible Then
                frm_Tischuebersicht.Panel_sendenempfangen.Visible = False
            ElseIf frm_Setup.Visible Then
                frm_Setup.Panel_sendenempfangen.Visible = False
            ElseIf frm_Manager.Visible Then
                frm_Manager.Panel_sendenempfangen.Visible = False
            ElseIf frm_Hauptform.Visible Then
                frm_Hauptform.Panel_sendenempfangen.Visible = False
            ElseIf frm_ZimmerAuswahl.Visible Then
                frm_ZimmerAuswahl.Panel_sendenempfangen.Visible = False
            End If

        End If

        'Rückgabewert Function festlegen
        TCPSenden = receivedMessage

    End Function
    ''' <summary>
    ''' Busy-waits while pumping messages, so forms stay responsive and other handlers may run
    ''' during the wait. OA dates count days, so the offset is Sekunden/100000 days; warte(1) waits
    ''' 0.00001 day, about 0.86 s (86400 × 0.00001).
    ''' </summary>
    Public Sub warte(ByVal Sekunden As Double)

        Dim Millisekunden As Double = Sekunden / 100000
        Dim Startzeit As Double = DateTime.Now.ToOADate
        ' DateTime.Now is wall-clock time, so a clock change during the wait shortens or lengthens
        ' it.
        Do While DateTime.Now.ToOADate < Startzeit + Millisekunden
            Application.DoEvents()
        Loop

    End Sub
    ''' <summary>
    ''' Fills the shared Empfangsdaten record from one reply. Each field is found by its own search,
    ''' so the order of keys in the reply does not matter, and a missing key yields "" or 0. If a
    ''' parser throws, the fields after it keep these reset values and the exception reaches the
    ''' caller.
    ''' </summary>
    Public Sub EmpfangeneDatenAufteilen(ByVal EmpfangsInhalt As String)
        ''Aufteilung der empfangenen Datenzeichenkette in einzelne Variablen
        Empfangsdaten.Fehlermeldung = ""
        Empfangsdaten.DEVICEID = ""
        Empfangsdaten.PAYMENT_METHODE = ""
        Empfangsdaten.VALUE = ""
        Empfangsdaten.CMD = ""
        Empfangsdaten.USER = 0
        Empfangsdaten.USERNAME = ""
        Empfangsdaten.DESTTABLE = 0
        Empfangsdaten.TABLE = 0
        Empfangsdaten.DATA = ""

        ' Callers test this first; a non-empty value means the register answered with ERROR=.
        Empfangsdaten.Fehlermeldung = ErmittlePDAFehlermeldung(EmpfangsInhalt)
        Empfangsdaten.IstOk = ErmittlePDAOK(EmpfangsInhalt)
        Empfangsdaten.DEVICEID = ErmittlePDAID(EmpfangsInhalt)
        ' PAYMENT_METHODE passes through an Integer on its way into the record, so "03" arrives as
        ' "3" and non-numeric text throws.
        Empfangsdaten.PAYMENT_METHODE = ErmittlePDAPaymentMehtode(EmpfangsInhalt)
        Empfangsdaten.VALUE = ErmittlePDAValue(EmpfangsInhalt)
        Empfangsdaten.CMD = ErmittlePDACommand(EmpfangsInhalt)
        ' USER, DESTTABLE and TABLE are converted to Integer, so a non-numeric value there throws.
        Empfangsdaten.USER = ErmittlePDAUser(EmpfangsInhalt)
        Empfangsdaten.USERNAME = ErmittlePDAUsername(EmpfangsInhalt)
        Empfangsdaten.DESTTABLE = ErmittlePDADestinationTable(EmpfangsInhalt)
        Empfangsdaten.TABLE = ErmittlePDATable(EmpfangsInhalt)
        Empfangsdaten.DATA = ErmittlePDAData(EmpfangsInhalt)

    End Sub
    ''' <summary>
    ''' Parses an operator record with root element BedienerStructure into PDABediener. Every listed
    ''' child must exist: SelectSingleNode returns Nothing for a missing node, and reading InnerText
    ''' then throws.
    ''' </summary>
    Public Sub HoleBedienerInfosAusXMLDaten(ByVal Daten As String)

        Dim xml As New System.Xml.XmlDocument
        ' With no resolver, external DTDs or entities referenced by the XML are not fetched.
        xml.XmlResolver = Nothing
        xml.LoadXml(Daten)

        ''Bediener-Daten aus den XML-Daten gewinnen
        PDABediener.Name = xml.SelectSingleNode("/BedienerStructure/Name").InnerText
        ' Integer.Parse and Boolean.Parse throw on bad text; Boolean.Parse accepts "True" and
        ' "False" in any letter case. An exception part-way leaves the fields before it already
        ' updated.
        PDABediener.Benutzer_ID = Integer.Parse(xml.SelectSingleNode("/BedienerStructure/Benutzer_ID").InnerText)
        PDABediener.gesperrt = Boolean.Parse(xml.SelectSingleNode("/BedienerStructure/gesperrt").InnerText)
        PDABediener.ManagerRecht = Boolean.Parse(xml.SelectSingleNode("/BedienerStructure/ManagerRecht").InnerText)
        PDABediener.StornoRecht = Boolean.Parse(xml.SelectSingleNode("/BedienerStructure/StornoRecht").InnerText)
        PDABediener.PreisAenderungsRecht = Boolean.Parse(xml.SelectSingleNode("/BedienerStructure/PreisAenderungsRecht").InnerText)
        PDABediener.AlleTischnummernRecht = Boolean.Parse(xml.SelectSingleNode("/BedienerStructure/AlleTischnummernRecht").InnerText)
        PDABediener.Revierzwang = Boolean.Parse(xml.SelectSingleNode("/BedienerStructure/Revierzwang").InnerText)
        PDABediener.RevierzwangVonTisch = Integer.Parse(xml.SelectSingleNode("/BedienerStructure/RevierzwangVonTisch").InnerText)
        PDABediener.RevierzwangBisTisch = Integer.Parse(xml.SelectSingleNode("/BedienerStructure/RevierzwangBisTisch").InnerText)
        PDABediener.Sonderberechtigung1 = Boolean.Parse(xml.SelectSingleNode("/BedienerStructure/Sonderberechtigung1").InnerText)
        PDABediener.Sonderberechtigung2 = Boolean.Parse(xml.SelectSingleNode("/BedienerStructure/Sonderberechtigung2").InnerText)
        PDABediener.Sonderberechtigung3 = Boolean.Parse(xml.SelectSingleNode("/BedienerStructure/Sonderberechtigung3").InnerText)


        xml = Nothing
    End Sub
    ''' <summary>
    ''' Returns the text between "ERROR=" and the next "|", e.g. "…|ERROR=abc|#" gives "abc". The
    ''' test is &gt; 0, so a key at the very start of the string counts as absent. If no "|"
    ''' follows, IndexOf gives -1 and Substring throws ArgumentOutOfRangeException.
    ''' </summary>
    Public Function ErmittlePDAFehlermeldung(ByVal Zeichenkette As String) As String
        Dim StarteIndex As Integer = 0
        Dim RestStr As String = ""

        StarteIndex = Zeichenkette.IndexOf("ERROR=")
        If StarteIndex > 0 Then
            RestStr = Zeichenkette.Substring(StarteIndex + "ERROR=".Length)
            StarteIndex = RestStr.IndexOf("|")
            Return RestStr.Substring(0, StarteIndex)
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' A plain substring test: any "OK" after position 0 counts, including one inside another
    ''' value, such as a table named "TOKYO".
    ''' </summary>
    Public Function ErmittlePDAOK(ByVal Zeichenkette As String) As Boolean
        Dim StarteIndex As Integer = 0
        Dim RestStr As String = ""

        StarteIndex = Zeichenkette.IndexOf("OK")
        If StarteIndex > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' The first "TABLE=" wins; in a reply where "DESTTABLE=" comes first, this search hits the
    ''' tail of that key and returns the destination number.
    ''' </summary>
    Public Function ErmittlePDATable(ByVal Zeichenkette As String) As Integer
        Dim StarteIndex As Integer = 0
        Dim RestStr As String = ""

        StarteIndex = Zeichenkette.IndexOf("TABLE=")
        If StarteIndex > 0 Then
            RestStr = Zeichenkette.Substring(StarteIndex + "TABLE=".Length)
            StarteIndex = RestStr.IndexOf("|")
            Return CInt(RestStr.Substring(0, StarteIndex))
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Same cut as for TABLE=; a missing key gives 0 and a missing closing "|" throws.
    ''' </summary>
    Public Function ErmittlePDADestinationTable(ByVal Zeichenkette As String) As Integer
        Dim StarteIndex As Integer = 0
        Dim RestStr As String = ""

        StarteIndex = Zeichenkette.IndexOf("DESTTABLE=")
        If StarteIndex > 0 Then
            RestStr = Zeichenkette.Substring(StarteIndex + "DESTTABLE=".Length)
            StarteIndex = RestStr.IndexOf("|")
            Return CInt(RestStr.Substring(0, StarteIndex))
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Returns 0 when the key is missing; text that CInt cannot convert throws
    ''' InvalidCastException.
    ''' </summary>
    Public Function ErmittlePDAPrinter(ByVal Zeichenkette As String) As Integer
        Dim StarteIndex As Integer = 0
        Dim RestStr As String = ""

        StarteIndex = Zeichenkette.IndexOf("PRINTER=")
        If StarteIndex > 0 Then
            RestStr = Zeichenkette.Substring(StarteIndex + "PRINTER=".Length)
            StarteIndex = RestStr.IndexOf("|")
            Return CInt(RestStr.Substring(0, StarteIndex))
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Matches "USER=" only; "USERNAME=" does not contain "USER=", so the two searches cannot
    ''' collide.
    ''' </summary>
    Public Function ErmittlePDAUser(ByVal Zeichenkette As String) As Integer
        Dim StarteIndex As Integer = 0
        Dim RestStr As String = ""

        StarteIndex = Zeichenkette.IndexOf("USER=")
        If StarteIndex > 0 Then
            RestStr = Zeichenkette.Substring(StarteIndex + "USER=".Length)
            StarteIndex = RestStr.IndexOf("|")
            Return CInt(RestStr.Substring(0, StarteIndex))
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Text from "USERNAME=" up to the next "|"; an absent key gives "".
    ''' </summary>
    Public Function ErmittlePDAUsername(ByVal Zeichenkette As String) As String
        Dim StarteIndex As Integer = 0
        Dim RestStr As String = ""

        StarteIndex = Zeichenkette.IndexOf("USERNAME=")
        If StarteIndex > 0 Then
            RestStr = Zeichenkette.Substring(StarteIndex + "USERNAME=".Length)
            StarteIndex = RestStr.IndexOf("|")
            Return RestStr.Substring(0, StarteIndex)
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' The command name follows "CMD_" without '=': "…|CMD_GETTABLELIST|…" gives "GETTABLELIST".
    ''' </summary>
    Public Function ErmittlePDACommand(ByVal Zeichenkette As String) As String
        Dim StarteIndex As Integer = 0
        Dim RestStr As String = ""

        StarteIndex = Zeichenkette.IndexOf("CMD_")
        If StarteIndex > 0 Then
            RestStr = Zeichenkette.Substring(StarteIndex + "CMD_".Length)
            StarteIndex = RestStr.IndexOf("|")
            Return RestStr.Substring(0, StarteIndex)
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' VALUE= is returned as text; GetLagerStand, LoadArtikelTCP and GetRooms interpret it
    ''' themselves.
    ''' </summary>
    Public Function ErmittlePDAValue(ByVal Zeichenkette As String) As String
        Dim StarteIndex As Integer = 0
        Dim RestStr As String = ""

        StarteIndex = Zeichenkette.IndexOf("VALUE=")
        If StarteIndex > 0 Then
            RestStr = Zeichenkette.Substring(StarteIndex + "VALUE=".Length)
            StarteIndex = RestStr.IndexOf("|")
            Return RestStr.Substring(0, StarteIndex)
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Declared Integer although the value is cut from text: the substring is converted implicitly,
    ''' so non-numeric text throws InvalidCastException and a missing key returns 0.
    ''' </summary>
    Public Function ErmittlePDAPaymentMehtode(ByVal Zeichenkette As String) As Integer
        Dim StarteIndex As Integer = 0
        Dim RestStr As String = ""

        StarteIndex = Zeichenkette.IndexOf("PAYMENT_METHODE=")
        If StarteIndex > 0 Then
            RestStr = Zeichenkette.Substring(StarteIndex + "PAYMENT_METHODE=".Length)
            StarteIndex = RestStr.IndexOf("|")
            Return RestStr.Substring(0, StarteIndex)
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Text from "DEVICEID=" up to the next "|"; an absent key gives "".
    ''' </summary>
    Public Function ErmittlePDAID(ByVal Zeichenkette As String) As String
        Dim StarteIndex As Integer = 0
        Dim RestStr As String = ""

        StarteIndex = Zeichenkette.IndexOf("DEVICEID=")
        If StarteIndex > 0 Then
            RestStr = Zeichenkette.Substring(StarteIndex + "DEVICEID=".Length)
            StarteIndex = RestStr.IndexOf("|")
            Return RestStr.Substring(0, StarteIndex)
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' DATA runs to "|#" rather than to the next "|", so the payload may contain single '|'
    ''' characters; only the first "|#" after the key ends it, e.g.
    ''' "…|DATA=1&lt;tab&gt;A|B&lt;tab&gt;|#" gives "1&lt;tab&gt;A|B&lt;tab&gt;".
    ''' </summary>
    Public Function ErmittlePDAData(ByVal Zeichenkette As String) As String
        Dim StarteIndex As Integer = 0
        Dim RestStr As String = ""

        StarteIndex = Zeichenkette.IndexOf("DATA=")
        If StarteIndex > 0 Then
            RestStr = Zeichenkette.Substring(StarteIndex + "DATA=".Length)
            StarteIndex = RestStr.IndexOf("|#")
            If StarteIndex < 0 Then
                Return "" ''|# ist die Abschlußkappung
            Else
                Return RestStr.Substring(0, StarteIndex)
            End If
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Requests the table list with VALUE=ALL and stores each record in Tischliste at the index of
    ''' its table number. Returns "" on success, GlobalCommError on transport failure, or the
    ''' register's ERROR text.
    ''' </summary>
    Public Function LadeAlleTischeTCP() As String

        Dim Fehlertext As String = ""
        ' Request layout: "#", device id, pipe-separated fields, and the closing "|#" that
        ' TCPSenden also waits for in the reply.
        Dim Empfangsstring As String = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_GETTABLELIST|USER=" & PDABediener.Benutzer_ID.ToString & "|VALUE=ALL|#")
        Dim LetzterTisch As Integer
        ' COMFEHLER is checked before parsing, so in that case Empfangsdaten still holds the
        ' previous reply.
        If Empfangsstring = "COMFEHLER" Then
            Return GlobalCommError
        End If

        ''Empfangene Daten aufteilen
        EmpfangeneDatenAufteilen(Empfangsstring)
        If Empfangsdaten.Fehlermeldung <> "" Then
            Return Empfangsdaten.Fehlermeldung
        End If
        Dim Zeile As Integer
        ' Six tab-separated fields per table: number, operator, sum, name, occupied and visible.
        Dim Datenarray() As String = Empfangsdaten.DATA.Split(vbTab)

        ' Counts records written, not the highest table number: tables 5 and 40 give 2.
        MaxTischAnzahlLoaded = 0

        ''Tischliste löschen
        For Z As Integer = 1 To 2000
            ' Clears entries 1–2000, so Tischliste needs an upper bound of at least 2000. Name and
            ' sichtbar are left as they were, so tables absent from this reply keep their old name
            ' and visibility.
            Tischliste(Z).Bediener = 0
            Tischliste(Z).Summe = 0
            Tischliste(Z).belegt = False
        Next
        ' Step 6 with Length−6 as the limit skips an incomplete tail: two records followed by a
        ' trailing tab give 13 elements, so passes run at 0 and 6 and the empty last element is
        ' ignored.
        For Zeile = 0 To Datenarray.Length - 6 Step 6
            ' The table number is converted implicitly to Integer; non-numeric text throws out of
            ' the function and leaves the entries written so far.
            LetzterTisch = Datenarray(Zeile)
            ' Numbers outside Tischliste's bounds are skipped and not counted.
            If LetzterTisch < 0 OrElse LetzterTisch > UBound(Tischliste) Then Continue For
            Tischliste(LetzterTisch).Bediener = Integer.Parse(Datenarray(Zeile + 1).Replace(vbTab, ""))
            ' Double.Parse uses the current culture, so the register must send sums with the
            ' decimal separator this device expects.
            Tischliste(LetzterTisch).Summe = Double.Parse(Datenarray(Zeile + 2).Replace(vbTab, ""))
            Tischliste(LetzterTisch).Name = Datenarray(Zeile + 3).Replace(vbTab, "")
            Tischliste(LetzterTisch).belegt = Boolean.Parse(Datenarray(Zeile + 4).Replace(vbTab, ""))
            Tischliste(LetzterTisch).sichtbar = Boolean.Parse(Datenarray(Zeile + 5).Replace(vbTab, ""))
            MaxTischAnzahlLoaded = MaxTischAnzahlLoaded + 1
        Next
        Return ""
    End Function
    ''' <summary>
    ''' Same request with VALUE=NAME. It clears only Name beforehand, so Bediener, Summe, belegt and
    ''' sichtbar of tables missing from the reply keep their earlier values.
    ''' </summary>
    Public Function LadeAlleTischNamenTCP() As String

        Dim Fehlertext As String = ""
        Dim Empfangsstring As String = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_GETTABLELIST|USER=" & PDABediener.Benutzer_ID.ToString & "|VALUE=NAME|#")
        Dim LetzterTisch As Integer
        If Empfangsstring = "COMFEHLER" Then
            Return GlobalCommError
        End If

        ''Empfangene Daten aufteilen
        EmpfangeneDatenAufteilen(Empfangsstring)
        If Empfangsdaten.Fehlermeldung <> "" Then
            Return Empfangsdaten.Fehlermeldung
        End If
        Dim Zeile As Integer
        Dim Datenarray() As String = Empfangsdaten.DATA.Split(vbTab)

        ''Tischliste löschen
        For Z As Integer = 1 To 2000
            Tischliste(Z).Name = ""
        Next
        MaxTischAnzahlLoaded = 0
        For Zeile = 0 To Datenarray.Length - 6 Step 6
            LetzterTisch = Datenarray(Zeile)
            If LetzterTisch < 0 OrElse LetzterTisch > UBound(Tischliste) Then Continue For
            Tischliste(LetzterTisch).Bediener = Integer.Parse(Datenarray(Zeile + 1).Replace(vbTab, ""))
            Tischliste(LetzterTisch).Summe = Double.Parse(Datenarray(Zeile + 2).Replace(vbTab, ""))
            Tischliste(LetzterTisch).Name = Datenarray(Zeile + 3).Replace(vbTab, "")
            Tischliste(LetzterTisch).belegt = Boolean.Parse(Datenarray(Zeile + 4).Replace(vbTab, ""))
            Tischliste(LetzterTisch).sichtbar = Boolean.Parse(Datenarray(Zeile + 5).Replace(vbTab, ""))
            MaxTischAnzahlLoaded = MaxTischAnzahlLoaded + 1
        Next
        Return ""
    End Function
    ''' <summary>
    ''' VALUE=STAMMGAST variant; like the NAME variant it clears names only, then writes all six
    ''' fields of each returned record.
    ''' </summary>
    Public Function LadeAlleStammgaesteTCP() As String

        Dim Fehlertext As String = ""
        Dim Empfangsstring As String = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_GETTABLELIST|USER=" & PDABediener.Benutzer_ID.ToString & "|VALUE=STAMMGAST|#")
        Dim LetzterTisch As Integer
        If Empfangsstring = "COMFEHLER" Then
            Return GlobalCommError
        End If

        ''Empfangene Daten aufteilen
        EmpfangeneDatenAufteilen(Empfangsstring)
        If Empfangsdaten.Fehlermeldung <> "" Then
            Return Empfangsdaten.Fehlermeldung
        End If
        Dim Zeile As Integer
        Dim Datenarray() As String = Empfangsdaten.DATA.Split(vbTab)

        ''Tischliste löschen
        For Z As Integer = 1 To 2000
            Tischliste(Z).Name = ""
        Next
        MaxTischAnzahlLoaded = 0
        For Zeile = 0 To Datenarray.Length - 6 Step 6
            LetzterTisch = Datenarray(Zeile)
            If LetzterTisch < 0 OrElse LetzterTisch > UBound(Tischliste) Then Continue For
            Tischliste(LetzterTisch).Bediener = Integer.Parse(Datenarray(Zeile + 1).Replace(vbTab, ""))
            Tischliste(LetzterTisch).Summe = Double.Parse(Datenarray(Zeile + 2).Replace(vbTab, ""))
            Tischliste(LetzterTisch).Name = Datenarray(Zeile + 3).Replace(vbTab, "")
            Tischliste(LetzterTisch).belegt = Boolean.Parse(Datenarray(Zeile + 4).Replace(vbTab, ""))
            Tischliste(LetzterTisch).sichtbar = Boolean.Parse(Datenarray(Zeile + 5).Replace(vbTab, ""))
            MaxTischAnzahlLoaded = MaxTischAnzahlLoaded + 1
        Next
        Return ""
    End Function
    ''' <summary>
    ''' VALUE=OWN variant; like the ALL variant it clears Bediener, Summe and belegt first, so
    ''' tables not in the reply show as free with sum 0.
    ''' </summary>
    Public Function LadeEigeneTischeTCP() As String

        Dim Fehlertext As String = ""
        Dim Empfangsstring As String = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_GETTABLELIST|USER=" & PDABediener.Benutzer_ID.ToString & "|VALUE=OWN|#")
        Dim LetzterTisch As Integer
        If Empfangsstring = "COMFEHLER" Then
            Return GlobalCommError
        End If

        ''Empfangene Daten aufteilen
        EmpfangeneDatenAufteilen(Empfangsstring)
        If Empfangsdaten.Fehlermeldung <> "" Then
            Return Empfangsdaten.Fehlermeldung
        End If
        Dim Zeile As Integer
        Dim Datenarray() As String = Empfangsdaten.DATA.Split(vbTab)

        ''Tischliste löschen
        For Z As Integer = 1 To 2000
            Tischliste(Z).Bediener = 0
            Tischliste(Z).Summe = 0
            Tischliste(Z).belegt = False
        Next
        MaxTischAnzahlLoaded = 0
        For Zeile = 0 To Datenarray.Length - 6 Step 6
            LetzterTisch = Datenarray(Zeile)
            If LetzterTisch < 0 OrElse LetzterTisch > UBound(Tischliste) Then Continue For
            Tischliste(LetzterTisch).Bediener = Integer.Parse(Datenarray(Zeile + 1).Replace(vbTab, ""))
            Tischliste(LetzterTisch).Summe = Double.Parse(Datenarray(Zeile + 2).Replace(vbTab, ""))
            Tischliste(LetzterTisch).Name = Datenarray(Zeile + 3).Replace(vbTab, "")
            Tischliste(LetzterTisch).belegt = Boolean.Parse(Datenarray(Zeile + 4).Replace(vbTab, ""))
            Tischliste(LetzterTisch).sichtbar = Boolean.Parse(Datenarray(Zeile + 5).Replace(vbTab, ""))
            MaxTischAnzahlLoaded = MaxTischAnzahlLoaded + 1
        Next
        Return ""
    End Function
    ''' <summary>
    ''' VALUE=OCCUPIED variant with the same clearing as the ALL variant, so only the returned
    ''' tables end up marked occupied.
    ''' </summary>
    Public Function LadeBelegteTischeTCP() As String

        Dim Fehlertext As String = ""
        Dim Empfangsstring As String = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_GETTABLELIST|USER=" & PDABediener.Benutzer_ID.ToString & "|VALUE=OCCUPIED|#")
        Dim LetzterTisch As Integer
        If Empfangsstring = "COMFEHLER" Then
            Return GlobalCommError
        End If

        ''Empfangene Daten aufteilen
        EmpfangeneDatenAufteilen(Empfangsstring)
        If Empfangsdaten.Fehlermeldung <> "" Then
            Return Empfangsdaten.Fehlermeldung
        End If
        Dim Zeile As Integer
        Dim Datenarray() As String = Empfangsdaten.DATA.Split(vbTab)

        ''Tischliste löschen
        For Z As Integer = 1 To 2000
            Tischliste(Z).Bediener = 0
            Tischliste(Z).Summe = 0
            Tischliste(Z).belegt = False
        Next
        MaxTischAnzahlLoaded = 0
        For Zeile = 0 To Datenarray.Length - 6 Step 6
            LetzterTisch = Datenarray(Zeile)
            If LetzterTisch < 0 OrElse LetzterTisch > UBound(Tischliste) Then Continue For
            Tischliste(LetzterTisch).Bediener = Integer.Parse(Datenarray(Zeile + 1).Replace(vbTab, ""))
            Tischliste(LetzterTisch).Summe = Double.Parse(Datenarray(Zeile + 2).Replace(vbTab, ""))
            Tischliste(LetzterTisch).Name = Datenarray(Zeile + 3).Replace(vbTab, "")
            Tischliste(LetzterTisch).belegt = Boolean.Parse(Datenarray(Zeile + 4).Replace(vbTab, ""))
            Tischliste(LetzterTisch).sichtbar = Boolean.Parse(Datenarray(Zeile + 5).Replace(vbTab, ""))
            MaxTischAnzahlLoaded = MaxTischAnzahlLoaded + 1
        Next
        Return ""
    End Function
    ''' <summary>
    ''' VALUE carries the article number out and the stock figure back.
    ''' </summary>
    Public Function GetLagerStand(ByVal ArtNr As String) As Double
        Dim Fehlertext As String = ""
        Dim Empfangsstring As String = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_GETLAGERSTAND|VALUE=" & ArtNr & "|#")
        ' Without a stock figure (no connection or an error from the register) the stock counts as 0.
        If Empfangsstring = "COMFEHLER" Then Return 0
        EmpfangeneDatenAufteilen(Empfangsstring)
        If Empfangsdaten.Fehlermeldung <> "" Then Return 0
        ' The text in VALUE is converted implicitly to Double, using the current culture; an empty
        ' or non-numeric value throws InvalidCastException.
        Return Empfangsdaten.VALUE
    End Function
    ''' <summary>
    ''' Sends CMD_INFOPRINT for one table. The default Untertisch −1 is sent literally as
    ''' SUBTABLE=-1, and EgalObGesperrt goes out unchanged as VALUE, "" by default. Only an error
    ''' text is read from the reply.
    ''' </summary>
    Public Function Infobelegdruck(ByVal TiNu As Integer, Optional ByVal EgalObGesperrt As String = "", Optional ByVal Untertisch As Integer = -1) As String

        Dim Fehlertext As String = ""
        Dim Empfangsstring As String = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_INFOPRINT|USER=" & PDABediener.Benutzer_ID.ToString & "|TABLE=" & TiNu.ToString & "|SUBTABLE=" & Untertisch.ToString & "|VALUE=" & EgalObGesperrt & "|#")
        If Empfangsstring = "COMFEHLER" Then
            Return GlobalCommError
        End If

        ''Empfangene Daten aufteilen
        EmpfangeneDatenAufteilen(Empfangsstring)
        If Empfangsdaten.Fehlermeldung <> "" Then
            Return Empfangsdaten.Fehlermeldung
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Sends CMD_BILLING. Optional fields are always included, so empty ones go out as e.g.
    ''' "CUSTOMER=" followed directly by "|".
    ''' </summary>
    Public Function Tischabrechnung(ByVal TiNu As Integer, ByVal Zahlungsart As String, Optional ByVal Untertisch As Integer = -1, Optional ByVal Kundennnummer As String = "", Optional ByVal ZimmerBuchungsNummer As String = "", Optional ByVal Prozente As Double = 0) As String

        Dim Fehlertext As String = ""
        Dim Empfangsstring As String
        ' Values are inserted unescaped, so none may contain '|' or "|#". Prozente.ToString uses
        ' the current culture, so 12.5 may be sent as "12,5".
        Empfangsstring = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_BILLING|USER=" & PDABediener.Benutzer_ID.ToString & "|TABLE=" & TiNu.ToString & "|SUBTABLE=" & Untertisch.ToString & "|PAYMENT_METHODE=" & Zahlungsart & "|CUSTOMER=" & Kundennnummer & "|ROOM=" & ZimmerBuchungsNummer & "|VALUE=" & Prozente.ToString & "|#")
        If Empfangsstring = "COMFEHLER" Then
            Return GlobalCommError
        End If

        ''Empfangene Daten aufteilen
        EmpfangeneDatenAufteilen(Empfangsstring)
        If Empfangsdaten.Fehlermeldung <> "" Then
            Return Empfangsdaten.Fehlermeldung
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Sends only device and user; nothing beyond the error text is read from the reply.
    ''' </summary>
    Public Function EntsperreAlleTische() As String

        Dim Fehlertext As String = ""
        Dim Empfangsstring As String = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_UNLOCKALLTABLES|USER=" & PDABediener.Benutzer_ID.ToString & "|#")
        If Empfangsstring = "COMFEHLER" Then
            Return GlobalCommError
        End If

        ''Empfangene Daten aufteilen
        EmpfangeneDatenAufteilen(Empfangsstring)
        If Empfangsdaten.Fehlermeldung <> "" Then
            Return Empfangsdaten.Fehlermeldung
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Sperre is passed unchanged as the VALUE text; only the error text of the reply is checked.
    ''' </summary>
    Public Function SperreTisch(ByVal TiNu As Integer, ByVal Sperre As String) As String

        Dim Fehlertext As String = ""
        Dim Empfangsstring As String = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_LOCKTABLE|USER=" & PDABediener.Benutzer_ID.ToString & "|TABLE=" & TiNu.ToString & "|VALUE=" & Sperre & "|#")
        If Empfangsstring = "COMFEHLER" Then
            Return GlobalCommError
        End If

        ''Empfangene Daten aufteilen
        EmpfangeneDatenAufteilen(Empfangsstring)
        If Empfangsdaten.Fehlermeldung <> "" Then
            Return Empfangsdaten.Fehlermeldung
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Loads the article rows of one table into TischArtikelListe; each record has 18 tab-separated
    ''' fields, the first being the row index.
    ''' </summary>
    Public Function Opentable(ByVal TiNu As Integer) As String

        Dim Fehlertext As String = ""
        Dim Empfangsstring As String = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_OPENTABLE|USER=" & PDABediener.Benutzer_ID.ToString & "|TABLE=" & TiNu.ToString & "|#")
        If Empfangsstring = "COMFEHLER" Then
            Return GlobalCommError
        End If

        ''Empfangene Daten aufteilen
        EmpfangeneDatenAufteilen(Empfangsstring)
        If Empfangsdaten.Fehlermeldung <> "" Then
            Return Empfangsdaten.Fehlermeldung
        End If

        ' ReDim without Preserve empties the whole list, 0..MaxArtikelAufTischEver, so rows from a
        ' previously opened table do not survive.
        ReDim TischArtikelListe(MaxArtikelAufTischEver)

        Dim Zeile As Integer
        Dim LetzterArtikel As Integer
        Dim Datenarray() As String = Empfangsdaten.DATA.Split(vbTab)

        MaxArtikelAufTischLoaded = 0
        ' Two records plus a trailing empty element give 37 elements and a limit of 19, so passes
        ' run at 0 and 18.
        For Zeile = 0 To Datenarray.Length - 18 Step 18
            LetzterArtikel = Datenarray(Zeile)
            ' Row indices outside the list are skipped and not counted.
            If LetzterArtikel < 0 OrElse LetzterArtikel > UBound(TischArtikelListe) Then Continue For
            TischArtikelListe(LetzterArtikel).Artikelnummer = Datenarray(Zeile + 1).Replace(vbTab, "")
            TischArtikelListe(LetzterArtikel).Bezeichnung = Datenarray(Zeile + 2).Replace(vbTab, "")
            TischArtikelListe(LetzterArtikel).Zusatztext = Datenarray(Zeile + 3).Replace(vbTab, "")
            TischArtikelListe(LetzterArtikel).Preis = Double.Parse(Datenarray(Zeile + 4).Replace(vbTab, ""))
            TischArtikelListe(LetzterArtikel).Menge = Double.Parse(Datenarray(Zeile + 5).Replace(vbTab, ""))
            TischArtikelListe(LetzterArtikel).Artikelgruppe = Datenarray(Zeile + 6).Replace(vbTab, "")
            ' Integer.Parse and Double.Parse throw on bad text, ending the load with the rows
            ' written so far.
            TischArtikelListe(LetzterArtikel).InterneID = Integer.Parse(Datenarray(Zeile + 7).Replace(vbTab, ""))
            TischArtikelListe(LetzterArtikel).InterneSubID = Integer.Parse(Datenarray(Zeile + 8).Replace(vbTab, ""))
            TischArtikelListe(LetzterArtikel).Speisenfolge = Datenarray(Zeile + 9).Replace(vbTab, "")
            TischArtikelListe(LetzterArtikel).Steuer = Double.Parse(Datenarray(Zeile + 10).Replace(vbTab, ""))
            TischArtikelListe(LetzterArtikel).Untertisch = Integer.Parse(Datenarray(Zeile + 11).Replace(vbTab, ""))
            TischArtikelListe(LetzterArtikel).MengeSchonGebucht = Double.Parse(Datenarray(Zeile + 12).Replace(vbTab, ""))
            TischArtikelListe(LetzterArtikel).Drucker1 = Datenarray(Zeile + 13).Replace(vbTab, "")
            TischArtikelListe(LetzterArtikel).Drucker2 = Datenarray(Zeile + 14).Replace(vbTab, "")
            TischArtikelListe(LetzterArtikel).IstNormalInfoartikel = Boolean.Parse(Datenarray(Zeile + 15).Replace(vbTab, ""))
            TischArtikelListe(LetzterArtikel).Modifyer = Boolean.Parse(Datenarray(Zeile + 16).Replace(vbTab, ""))
            TischArtikelListe(LetzterArtikel).Normalpreis = Double.Parse(Datenarray(Zeile + 17).Replace(vbTab, ""))
            ' Counts rows written, not the highest row index.
            MaxArtikelAufTischLoaded = MaxArtikelAufTischLoaded + 1
        Next
        Return ""
    End Function
    ''' <summary>
    ''' Sends the current TischArtikelListe for table TiNu back to the register, merging identical
    ''' open rows first when ArtikelKumuliertSenden is set. Returns "" or an error text.
    ''' </summary>
    Public Function SendTable(ByVal TiNu As Integer) As String

        Dim Fehlertext As String = ""

        ''Bestellungen kumulieren
        If ArtikelKumuliertSenden = True Then
            ''Dieser Abschnitt kumuliert gleiche Bestellvorgänge zu einer großen Menge
            ''Hochstufige Schleife
            For CheckZeile As Integer = 0 To MaxArtikelEintraege
                ' ArtikelKumuliertSenden is set by LadeSettingsTCP. Indices run to
                ' MaxArtikelEintraege, which therefore must not exceed the bound set by
                ' Opentable's ReDim. Rows with an empty Artikelnummer are free or already merged
                ' and are skipped.
                If TischArtikelListe(CheckZeile).Artikelnummer <> "" Then
                    ''Suchschleife
                    For CheckZeile2 As Integer = CheckZeile + 1 To MaxArtikelEintraege
                        ' Rows merge only when article number, subtable, price, name, tax, extra
                        ' text and course are all equal.
                        If TischArtikelListe(CheckZeile).Artikelnummer = TischArtikelListe(CheckZeile2).Artikelnummer _
                            And TischArtikelListe(CheckZeile).Untertisch = TischArtikelListe(CheckZeile2).Untertisch _
                            And TischArtikelListe(CheckZeile).Preis = TischArtikelListe(CheckZeile2).Preis _
                            And TischArtikelListe(CheckZeile).Bezeichnung = TischArtikelListe(CheckZeile2).Bezeichnung _
                            And TischArtikelListe(CheckZeile).Steuer = TischArtikelListe(CheckZeile2).Steuer _
                            And TischArtikelListe(CheckZeile).Zusatztext = TischArtikelListe(CheckZeile2).Zusatztext _
                            And TischArtikelListe(CheckZeile).Speisenfolge = TischArtikelListe(CheckZeile2).Speisenfolge _
                            Then
                            ' Both rows must be plain (no modifier, InterneSubID −1). The target
                            ' still needs unbooked quantity, and the row folded into it must have
                            ' nothing booked. Example: row 2 with Menge 3 and 1 booked, and row 9
                            ' with Menge 2 and 0 booked, give row 2 Menge 5, and row 9 is cleared.
                            If TischArtikelListe(CheckZeile).Modifyer = False And TischArtikelListe(CheckZeile2).Modifyer = False _
                                    And TischArtikelListe(CheckZeile2).InterneSubID = -1 And TischArtikelListe(CheckZeile).InterneSubID = -1 _
                                    And TischArtikelListe(CheckZeile).MengeSchonGebucht <> TischArtikelListe(CheckZeile).Menge _
                                    And TischArtikelListe(CheckZeile2).MengeSchonGebucht = 0 Then
                                TischArtikelListe(CheckZeile).Menge += TischArtikelListe(CheckZeile2).Menge
                                ' Clearing sets Artikelnummer and Bezeichnung to "", so the merged
                                ' row is neither matched again nor sent.
                                LoescheZeile(CheckZeile2)
                            End If
                        End If
                    Next
                End If
            Next
        End If

        Dim Empfangsstring As String = ""
        Dim Datenstring As String = ""
        ' Sending starts at row 1, and only rows with a Bezeichnung go out. Each row gives its
        ' index plus 18 values, 19 fields, each followed by a tab.
        For Zeile As Integer = 1 To MaxArtikelAufTischEver
            If TischArtikelListe(Zeile).Bezeichnung <> "" Then
                ' Numbers use the current culture and Booleans become "True"/"False", the same
                ' forms Opentable parses back.
                Datenstring = Datenstring & Zeile.ToString & vbTab _
                       & TischArtikelListe(Zeile).Artikelnummer & vbTab _
                        & TischArtikelListe(Zeile).Bezeichnung & vbTab _
                        & TischArtikelListe(Zeile).Zusatztext & vbTab _
                        & TischArtikelListe(Zeile).Preis.ToString & vbTab _
                        & TischArtikelListe(Zeile).Menge.ToString & vbTab _
                        & TischArtikelListe(Zeile).Artikelgruppe & vbTab _
                        & TischArtikelListe(Zeile).InterneID.ToString & vbTab _
                        & TischArtikelListe(Zeile).InterneSubID.ToString & vbTab _
                        & TischArtikelListe(Zeile).Speisenfolge & vbTab _
                        & TischArtikelListe(Zeile).Steuer.ToString & vbTab _
                        & TischArtikelListe(Zeile).Untertisch.ToString & vbTab _
                        & TischArtikelListe(Zeile).MengeSchonGebucht.ToString & vbTab _
                        & TischArtikelListe(Zeile).Drucker1 & vbTab _
                        & TischArtikelListe(Zeile).Drucker2 & vbTab _
                        & TischArtikelListe(Zeile).IstNormalInfoartikel.ToString & vbTab _
                        & TischArtikelListe(Zeile).Modifyer.ToString & vbTab _
                        & TischArtikelListe(Zeile).Normalpreis.ToString & vbTab _
                        & TischArtikelListe(Zeile).HandschriftlichBildName & vbTab
            End If
        Next

        ' Text fields go out unescaped, so names or extra texts must not contain a tab or "|#".
        Empfangsstring = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_SENDTABLE|USER=" & PDABediener.Benutzer_ID.ToString & "|TABLE=" & TiNu.ToString & "|DATA=" & Datenstring & "|#")

        If Empfangsstring = "COMFEHLER" Then
            Return GlobalCommError
        End If

        ''Fehler anstehend
        EmpfangeneDatenAufteilen(Empfangsstring)
        If Empfangsdaten.Fehlermeldung <> "" Then
            Return Empfangsdaten.Fehlermeldung
        End If

        Return ""
    End Function
    ''' <summary>
    ''' Fields not reset here, such as Artikelgruppe, InterneID, Drucker1 and Drucker2, keep their
    ''' values; InterneSubID becomes 0, not −1.
    ''' </summary>
    Public Sub LoescheZeile(ByVal kk As Integer)
        ''Die übergebene Zeile wird aus dem Tabellenbereich gelöscht
        ''Anhand der Artikelnummer wird erkannt, ob die Zeile sichtbar ist; diese Nummer wird
        ''zurückgesetzt.
        With TischArtikelListe(kk)
            .Artikelnummer = ""
            .InterneSubID = 0
            .Menge = 0
            .MengeSchonGebucht = 0
            .Modifyer = False
            .NormalBezeichnung = ""
            .Normalpreis = 0
            .Einkaufspreis = 0
            .Normalsteuer = 0
            .Preis = 0
            .Speisenfolge = ""
            .Steuer = 0
            .Untertisch = 0
            .Zusatztext = ""
            .Bezeichnung = ""
            .BenutzerID = ""
            .AngezeigtTemp = False
        End With

    End Sub
    ''' <summary>
    ''' Loads plan number Plan into TischplanElemente. There are eight fields per element: left,
    ''' top, width, height, table number, colour, text colour and background description.
    ''' </summary>
    Public Function LoadTischplan(ByVal Plan As Integer) As String

        Dim Fehlertext As String = ""
        Dim Empfangsstring As String = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_LOADTABLEPLAN|USER=" & PDABediener.Benutzer_ID.ToString & "|VALUE=" & Plan.ToString & "|#")

        If Empfangsstring = "COMFEHLER" Then
            Return GlobalCommError
        End If

        ''Empfangene Daten aufteilen
        EmpfangeneDatenAufteilen(Empfangsstring)
        If Empfangsdaten.Fehlermeldung <> "" Then
            Return Empfangsdaten.Fehlermeldung
        End If

        ' Re-dimensioned to 0..200 on every call, so elements not in the reply keep Aktiv False;
        ' element 0 stays unused.
        ReDim TischplanElemente(200)

        Dim Zeile As Integer
        Dim Zaehler As Integer = 0
        Dim Datenarray() As String = Empfangsdaten.DATA.Split(vbTab)

        MaxArtikelAufTischLoaded = 0
        ' Elements are numbered from 1 in arrival order; from the 201st record on, the bound check
        ' stops the loop.
        For Zeile = 0 To Datenarray.Length - 8 Step 8
            Zaehler = Zaehler + 1
            If Zaehler > UBound(TischplanElemente) Then Exit For
            TischplanElemente(Zaehler).links = Integer.Parse(Datenarray(Zeile).Replace(vbTab, ""))
            TischplanElemente(Zaehler).oben = Integer.Parse(Datenarray(Zeile + 1).Replace(vbTab, ""))
            TischplanElemente(Zaehler).breite = Integer.Parse(Datenarray(Zeile + 2).Replace(vbTab, ""))
            TischplanElemente(Zaehler).hoehe = Integer.Parse(Datenarray(Zeile + 3).Replace(vbTab, ""))
            TischplanElemente(Zaehler).Tischnummer = Integer.Parse(Datenarray(Zeile + 4).Replace(vbTab, ""))
            ' The colour text is converted implicitly to Integer and read as a packed ARGB value;
            ' non-numeric text throws.
            TischplanElemente(Zaehler).Color = Color.FromArgb(Datenarray(Zeile + 5).Replace(vbTab, ""))
            TischplanElemente(Zaehler).TextColor = Color.FromArgb(Datenarray(Zeile + 6).Replace(vbTab, ""))
            TischplanElemente(Zaehler).BackgroundImageBeschreibung = Datenarray(Zeile + 7).Replace(vbTab, "")

            TischplanElemente(Zaehler).Aktiv = True
        Next
        Return ""
    End Function
    ''' <summary>
    ''' Loads the touch levels (name and link key) in arrival order from index 1, then records in
    ''' MenueEbenen which level each of the link keys 1–4 points to.
    ''' </summary>
    Public Function LoadTouchEbenenTCP() As String
        Dim Fehlertext As String = ""
        Dim Empfangsstring As String = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_GETTOUCHEBENEN|USER=" & PDABediener.Benutzer_ID.ToString & "|#")

        If Empfangsstring = "COMFEHLER" Then
            Return GlobalCommError
        End If

        ''Empfangene Daten aufteilen
        EmpfangeneDatenAufteilen(Empfangsstring)
        If Empfangsdaten.Fehlermeldung <> "" Then
            Return Empfangsdaten.Fehlermeldung
        End If
        'Größe dimensionieren
        ReDim PDAEbenen(201)
        Dim Zeile As Integer
        Dim Spaltenzaehler As Integer = 0
        Dim Datenarray() As String = Empfangsdaten.DATA.Split(vbTab)

        ' Two fields per level; records beyond index 201 are dropped.
        For Zeile = 0 To Datenarray.Length - 2 Step 2
            Spaltenzaehler = Spaltenzaehler + 1
            If Spaltenzaehler > UBound(PDAEbenen) Then Exit For
            PDAEbenen(Spaltenzaehler).EbeneName = Datenarray(Zeile).Replace(vbTab, "")
            PDAEbenen(Spaltenzaehler).LinkTaste = Integer.Parse(Datenarray(Zeile + 1).Replace(vbTab, ""))
        Next

        ' Spans 0..4; index 0 is unused, and a link key that no level carries keeps 0.
        ReDim MenueEbenen(4)
        ''Links indexe auslesen
        For C As Integer = 1 To 200
            ' Scans levels 1–200 in order, so when several levels share a key the last one wins:
            ' levels 5 and 12 both with key 2 give MenueEbenen(2) = 12. Level 201 is never
            ' scanned.
            Select Case PDAEbenen(C).LinkTaste
                Case 1
                    MenueEbenen(1) = C
                Case 2
                    MenueEbenen(2) = C
                Case 3
                    MenueEbenen(3) = C
                Case 4
                    MenueEbenen(4) = C
            End Select
        Next
        Return ""
    End Function
    ''' <summary>
    ''' Loads button definitions into PDAFlexXTasten at the position given by each record's first
    ''' field. Each button has ten fields; positions outside 0..3601 are skipped.
    ''' </summary>
    Public Function LoadTouchTastenTCP() As String

        Dim Fehlertext As String = ""
        Dim Empfangsstring As String

        Empfangsstring = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_GETTOUCHBUTTONS|USER=" & PDABediener.Benutzer_ID.ToString & "|#")

        If Empfangsstring = "COMFEHLER" Then
            Return GlobalCommError
        End If

        ''Empfangene Daten aufteilen
        EmpfangeneDatenAufteilen(Empfangsstring)
        If Empfangsdaten.Fehlermeldung <> "" Then
            Return Empfangsdaten.Fehlermeldung
        End If
        'Größe dimensionieren
        ReDim PDAFlexXTasten(3601)

        Dim Zeile As Integer
        Dim Spaltenzaehler As Integer = 0
        Dim Datenarray() As String = Empfangsdaten.DATA.Split(vbTab)
        For Zeile = 0 To Datenarray.Length - 10 Step 10
            'Stelle ermitteln
            Spaltenzaehler = Integer.Parse(Datenarray(Zeile).Replace(vbTab, ""))
            If Spaltenzaehler < 0 OrElse Spaltenzaehler > UBound(PDAFlexXTasten) Then Continue For
            PDAFlexXTasten(Spaltenzaehler).Tastenbeschriftung = Datenarray(Zeile + 1).Replace(vbTab, "")
            PDAFlexXTasten(Spaltenzaehler).Artikelnummer = Datenarray(Zeile + 2).Replace(vbTab, "")
            PDAFlexXTasten(Spaltenzaehler).Funktionsart = Integer.Parse(Datenarray(Zeile + 3).Replace(vbTab, ""))
            PDAFlexXTasten(Spaltenzaehler).Funktionsunterart = Datenarray(Zeile + 4).Replace(vbTab, "")
            PDAFlexXTasten(Spaltenzaehler).nurManager = Boolean.Parse(Datenarray(Zeile + 5).Replace(vbTab, ""))
            PDAFlexXTasten(Spaltenzaehler).DoppeltGrosseTasten = Boolean.Parse(Datenarray(Zeile + 6).Replace(vbTab, ""))
            ' Stored one higher than received, e.g. 0 becomes 1; PDAEbenen is filled from index 1.
            PDAFlexXTasten(Spaltenzaehler).Zielebene = Integer.Parse(Datenarray(Zeile + 7).Replace(vbTab, "")) + 1
            PDAFlexXTasten(Spaltenzaehler).Menge = Double.Parse(Datenarray(Zeile + 8).Replace(vbTab, ""))
            ' A quantity of 0 is stored as 1, so such a button books one unit.
            If PDAFlexXTasten(Spaltenzaehler).Menge = 0 Then PDAFlexXTasten(Spaltenzaehler).Menge = 1
            ' The colour text is converted implicitly to Integer and read as packed ARGB.
            PDAFlexXTasten(Spaltenzaehler).Farbe = Color.FromArgb(Datenarray(Zeile + 9).Replace(vbTab, ""))
        Next
        Return ""
    End Function
    ''' <summary>
    ''' Loads the article master list: VALUE gives the announced count, and DATA holds 28 fields per
    ''' article, stored from index 1.
    ''' </summary>
    Public Function LoadArtikelTCP() As String

        Dim Fehlertext As String = ""
        Dim Empfangsstring As String = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_GETITEMLIST|USER=" & PDABediener.Benutzer_ID.ToString & "|#")
        If Empfangsstring = "COMFEHLER" Then
            Return GlobalCommError
        End If

        ''Empfangene Daten aufteilen
        EmpfangeneDatenAufteilen(Empfangsstring)
        If Empfangsdaten.Fehlermeldung <> "" Then
            Return Empfangsdaten.Fehlermeldung
        End If

        ''Anzahl der Artikel in Erfahrung bringen
        MaxArtikelAnzahlLoaded = Empfangsdaten.VALUE
        Dim Datenarray() As String = Empfangsdaten.DATA.Split(vbTab)
        ' The count is clamped to the records actually present: VALUE 50 with 57 elements (two
        ' records plus a trailing empty one) gives 57 \ 28 = 2. A negative count is clamped the
        ' same way; a non-numeric VALUE throws at the assignment above.
        If MaxArtikelAnzahlLoaded < 0 OrElse MaxArtikelAnzahlLoaded > Datenarray.Length \ 28 Then MaxArtikelAnzahlLoaded = Datenarray.Length \ 28
        ' One spare slot: with a count of 1 and three records the array is 0..2, so rows 1 and 2
        ' are filled before the bound check ends the loop.
        ReDim Artikelliste(MaxArtikelAnzahlLoaded + 1)

        Dim Zeile As Integer
        Dim Spaltenzaehler As Integer = 1

        For Zeile = 0 To Datenarray.Length - 28 Step 28
            'Stelle ermitteln
            If Spaltenzaehler > UBound(Artikelliste) Then Exit For
            Artikelliste(Spaltenzaehler).Artikelnummer = Datenarray(Zeile).Replace(vbTab, "")
            Artikelliste(Spaltenzaehler).Artikelbezeichnung = Datenarray(Zeile + 1).Replace(vbTab, "")
            Artikelliste(Spaltenzaehler).Artikelgruppe = Datenarray(Zeile + 2).Replace(vbTab, "")
            Artikelliste(Spaltenzaehler).Speisenfolge = Datenarray(Zeile + 3).Replace(vbTab, "")
            Artikelliste(Spaltenzaehler).Zusatztext = Datenarray(Zeile + 4).Replace(vbTab, "")
            ' Prices and taxes are parsed with the current culture's decimal separator.
            Artikelliste(Spaltenzaehler).Preis1 = Double.Parse(Datenarray(Zeile + 5).Replace(vbTab, ""))
            Artikelliste(Spaltenzaehler).Preis2 = Double.Parse(Datenarray(Zeile + 6).Replace(vbTab, ""))
            Artikelliste(Spaltenzaehler).Preis3 = Double.Parse(Datenarray(Zeile + 7).Replace(vbTab, ""))
            Artikelliste(Spaltenzaehler).Preis4 = Double.Parse(Datenarray(Zeile + 8).Replace(vbTab, ""))
            Artikelliste(Spaltenzaehler).Preis5 = Double.Parse(Datenarray(Zeile + 9).Replace(vbTab, ""))
            Artikelliste(Spaltenzaehler).Preis6 = Double.Parse(Datenarray(Zeile + 10).Replace(vbTab, ""))
            Artikelliste(Spaltenzaehler).Steuer1 = Double.Parse(Datenarray(Zeile + 11).Replace(vbTab, ""))
            Artikelliste(Spaltenzaehler).Steuer2 = Double.Parse(Datenarray(Zeile + 12).Replace(vbTab, ""))
            Artikelliste(Spaltenzaehler).Steuer3 = Double.Parse(Datenarray(Zeile + 13).Replace(vbTab, ""))
            Artikelliste(Spaltenzaehler).Steuer4 = Double.Parse(Datenarray(Zeile + 14).Replace(vbTab, ""))
            Artikelliste(Spaltenzaehler).Steuer5 = Double.Parse(Datenarray(Zeile + 15).Replace(vbTab, ""))
            Artikelliste(Spaltenzaehler).Steuer6 = Double.Parse(Datenarray(Zeile + 16).Replace(vbTab, ""))
            Artikelliste(Spaltenzaehler).VariablerVerkaufspreis = Boolean.Parse(Datenarray(Zeile + 17).Replace(vbTab, ""))
            Artikelliste(Spaltenzaehler).Gutschein = Boolean.Parse(Datenarray(Zeile + 18).Replace(vbTab, ""))
            Artikelliste(Spaltenzaehler).Modifikator = Boolean.Parse(Datenarray(Zeile + 19).Replace(vbTab, ""))
            Artikelliste(Spaltenzaehler).AllergeneInfo = Datenarray(Zeile + 20).Replace(vbTab, "")
            Artikelliste(Spaltenzaehler).Folgeartikel = Datenarray(Zeile + 21).Replace(vbTab, "")
            Artikelliste(Spaltenzaehler).FolgeartikelOpt = Datenarray(Zeile + 22).Replace(vbTab, "")
            Artikelliste(Spaltenzaehler).NurFolgeArtikel = Boolean.Parse(Datenarray(Zeile + 23).Replace(vbTab, ""))
            Artikelliste(Spaltenzaehler).Bondrucker1 = Datenarray(Zeile + 24).Replace(vbTab, "")
            Artikelliste(Spaltenzaehler).Bondrucker2 = Datenarray(Zeile + 25).Replace(vbTab, "")
            Artikelliste(Spaltenzaehler).LagerstandAufTaste = Boolean.Parse(Datenarray(Zeile + 26).Replace(vbTab, ""))
            Artikelliste(Spaltenzaehler).EAN = Datenarray(Zeile + 27).Replace(vbTab, "")
            Spaltenzaehler = Spaltenzaehler + 1
        Next
        Return ""
    End Function
    ''' <summary>
    ''' Loads price levels into Preisebenen at the number given in each record; nine fields each,
    ''' and numbers outside 0..MaxPreisebenenAnzahl are skipped.
    ''' </summary>
    Public Function LoadPreisebenenTCP() As String

        Dim Fehlertext As String = ""
        Dim Empfangsstring As String = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_GETPREISEBENEN|USER=" & PDABediener.Benutzer_ID.ToString & "|#")

        If Empfangsstring = "COMFEHLER" Then
            Return GlobalCommError
        End If

        ''Empfangene Daten aufteilen
        EmpfangeneDatenAufteilen(Empfangsstring)
        If Empfangsdaten.Fehlermeldung <> "" Then
            Return Empfangsdaten.Fehlermeldung
        End If
        'Größe dimensionieren
        ReDim Preisebenen(MaxPreisebenenAnzahl)

        Dim Zeile As Integer
        Dim Spaltenzaehler As Integer = 0
        Dim Datenarray() As String = Empfangsdaten.DATA.Split(vbTab)
        For Zeile = 0 To Datenarray.Length - 9 Step 9
            'Stelle ermitteln
            Spaltenzaehler = Integer.Parse(Datenarray(Zeile).Replace(vbTab, ""))
            If Spaltenzaehler < 0 OrElse Spaltenzaehler > UBound(Preisebenen) Then Continue For
            ' Each level also stores its own index, so a copied entry still knows its number.
            Preisebenen(Spaltenzaehler).Nummer = Spaltenzaehler
            Preisebenen(Spaltenzaehler).Bezeichnung = Datenarray(Zeile + 1).Replace(vbTab, "")
            Preisebenen(Spaltenzaehler).Berechnung = Integer.Parse(Datenarray(Zeile + 2).Replace(vbTab, ""))
            Preisebenen(Spaltenzaehler).Prozentabzug = Double.Parse(Datenarray(Zeile + 3).Replace(vbTab, ""))
            Preisebenen(Spaltenzaehler).Prefix = Datenarray(Zeile + 4).Replace(vbTab, "")
            Preisebenen(Spaltenzaehler).Suffix = Datenarray(Zeile + 5).Replace(vbTab, "")
            Preisebenen(Spaltenzaehler).Berechtigung = Integer.Parse(Datenarray(Zeile + 6).Replace(vbTab, ""))
            Preisebenen(Spaltenzaehler).Gueltigkeit = Integer.Parse(Datenarray(Zeile + 7).Replace(vbTab, ""))
            Preisebenen(Spaltenzaehler).Artikelgruppe = Integer.Parse(Datenarray(Zeile + 8).Replace(vbTab, ""))
        Next
        Return ""
    End Function
    ''' <summary>
    ''' Besides error texts, returns "0" when the register lists no rooms and "1" when rooms were
    ''' loaded, so callers must compare against these values instead of testing for "".
    ''' </summary>
    Public Function GetRooms() As String

        Dim Fehlertext As String = ""
        Dim Empfangsstring As String = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_GETROOMS|USER=" & PDABediener.Benutzer_ID.ToString & "|#")
        If Empfangsstring = "COMFEHLER" Then
            Return GlobalCommError
        End If

        ''Empfangene Daten aufteilen
        EmpfangeneDatenAufteilen(Empfangsstring)
        If Empfangsdaten.Fehlermeldung <> "" Then
            Return Empfangsdaten.Fehlermeldung
        End If
        ' Cleared before the VALUE check, so a "0" reply also empties the previous room list.
        ReDim Zimmer(1000)
        If Empfangsdaten.VALUE = "0" Then
            ''Keine Zimmer gelistet
            Return "0"
        End If
        Dim Zeile As Integer
        Dim Spaltenzaehler As Integer = 1
        Dim Datenarray() As String = Empfangsdaten.DATA.Split(vbTab)
        ' Three fields per room: booking number, guest name and room number.
        For Zeile = 0 To Datenarray.Length - 3 Step 3
            'Stelle ermitteln
            If Spaltenzaehler > UBound(Zimmer) Then Exit For
            Zimmer(Spaltenzaehler).Buchungsnummer = Datenarray(Zeile).Replace(vbTab, "")
            Zimmer(Spaltenzaehler).Gastname = Datenarray(Zeile + 1).Replace(vbTab, "")
            Zimmer(Spaltenzaehler).Zimmernummer = Datenarray(Zeile + 2).Replace(vbTab, "")
            ' The slot only advances for a non-empty Buchungsnummer, so a record without one is
            ' overwritten by the next; if it is the last record, it stays behind the filled ones.
            If Zimmer(Spaltenzaehler).Buchungsnummer <> "" Then Spaltenzaehler = Spaltenzaehler + 1
        Next
        Return "1"
    End Function
    ''' <summary>
    ''' Loads payment types into Zahlungsarten at the number in each record; six fields each, and
    ''' numbers outside 0..MaxZahlungsartenAnzahl are skipped.
    ''' </summary>
    Public Function LoadZahlartenTCP() As String

        Dim Fehlertext As String = ""

        Dim Empfangsstring As String = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_GETZAHLARTEN|USER=" & PDABediener.Benutzer_ID.ToString & "|#")

        If Empfangsstring = "COMFEHLER" Then
            Return GlobalCommError
        End If

        ''Empfangene Daten aufteilen
        EmpfangeneDatenAufteilen(Empfangsstring)
        If Empfangsdaten.Fehlermeldung <> "" Then
            Return Empfangsdaten.Fehlermeldung
        End If
        ReDim Zahlungsarten(MaxZahlungsartenAnzahl)

        Dim Zeile As Integer
        Dim Spaltenzaehler As Integer = 0
        Dim Datenarray() As String = Empfangsdaten.DATA.Split(vbTab)
        For Zeile = 0 To Datenarray.Length - 6 Step 6
            'Stelle ermitteln
            Spaltenzaehler = Integer.Parse(Datenarray(Zeile).Replace(vbTab, ""))
            If Spaltenzaehler < 0 OrElse Spaltenzaehler > UBound(Zahlungsarten) Then Continue For
            Zahlungsarten(Spaltenzaehler).Nummer = Spaltenzaehler
            Zahlungsarten(Spaltenzaehler).Bezeichnung = Datenarray(Zeile + 1).Replace(vbTab, "")
            Zahlungsarten(Spaltenzaehler).Prefix = Datenarray(Zeile + 2).Replace(vbTab, "")
            Zahlungsarten(Spaltenzaehler).aufZimmer = Boolean.Parse(Datenarray(Zeile + 3).Replace(vbTab, ""))
            Zahlungsarten(Spaltenzaehler).variableProzente = Boolean.Parse(Datenarray(Zeile + 4).Replace(vbTab, ""))
            Zahlungsarten(Spaltenzaehler).Zahlungsterminal = Datenarray(Zeile + 5).Replace(vbTab, "")
        Next
        Return ""
    End Function
    ''' <summary>
    ''' Requests the device settings, sending DeviceHardwareID as DATA, then applies the key/value
    ''' pairs it knows. Returns "" normally, the version-mismatch text when revisions differ, or an
    ''' error text.
    ''' </summary>
    Public Function LadeSettingsTCP() As String

        Dim Fehlertext As String = ""

        ' Appends DEMO to the VALUE text, so the request carries VALUE=TABLETDEMO.
        If BatterieStand = 101 Then
            Fehlertext = "DEMO"
        End If

        Dim Rueckgabetext As String = ""
        Dim Empfangsstring As String = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_LOADSETTINGS|VALUE=TABLET" & Fehlertext & "|USER=" & PDABediener.Benutzer_ID.ToString & "|DATA=" & DeviceHardwareID & "|#")

        If Empfangsstring = "COMFEHLER" Then
            Return GlobalCommError
        Else
            ''Empfangene Daten aufteilen
            EmpfangeneDatenAufteilen(Empfangsstring)
            If Empfangsdaten.Fehlermeldung <> "" Then
                Return Empfangsdaten.Fehlermeldung
            End If

            Dim Zeile As Integer
            ' Tab-separated pairs of key and value; keys not listed below are ignored.
            Dim SettingsArray() As String = Empfangsdaten.DATA.Split(vbTab)
            Dim TempSetting1 As String = ""
            Dim TempSetting2 As String = ""

            ' Defaults set before the loop, so plans without a name key keep these names.
            Tischplanname(1) = "Tischplan 1"
            Tischplanname(2) = "Tischplan 2"
            Tischplanname(3) = "Tischplan 3"
            Tischplanname(4) = "Tischplan 4"

            For Zeile = 0 To SettingsArray.Length - 2 Step 2
                TempSetting1 = Trim(SettingsArray(Zeile).Replace(vbTab, ""))
                TempSetting2 = Trim(SettingsArray(Zeile + 1).Replace(vbTab, ""))
                Select Case TempSetting1
                    Case "KasseRevisionsnummer"
                        ' The register's revision must equal "004" exactly. A mismatch shows a
                        ' message box and sets the return text, but the loop goes on applying the
                        ' remaining settings.
                        If "004" <> TempSetting2 Then
                            MessageBox.Show("Unterschiedliche Programmversionen auf Kasse und PDA nicht erlaubt. Bitte führen Sie ein Update durch!" & vbCrLf & "Kasse: " & TempSetting2 & vbCrLf & "PDA: 004", "Versionsdifferenz", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            Rueckgabetext = "Unterschiedliche Programmversionen auf Kasse und PDA nicht erlaubt. Bitte führen Sie ein Update durch!" & vbCrLf & "Kasse: " & TempSetting2 & vbCrLf & "PDA: 004"
                        End If
                    Case "KasseVollversion"
                        ' Only the exact text "False" clears the flag; any other value, including
                        ' an empty one, sets it True.
                        If TempSetting2 = "False" Then
                            TabletLizenzAufKasseVollversion = False
                        Else
                            TabletLizenzAufKasseVollversion = True
                        End If
                    Case "MobileDeviceLizensiert"
                        ' Reset each time the key appears, so a later load answering "True" lifts
                        ' an earlier block; Demomodus is only set to True here, never back.
                        NichtZugelassen = False
                        If TempSetting2 = "False" Then
                            MessageBox.Show("Das Gerät befindet sich nicht in der Liste der zugelassenen Geräte. Ein Betrieb ist nicht möglich." & vbCrLf & vbCrLf & "Geben Sie im FlexX PDA-Sync Ihre Hardware-ID ein!", "Nicht zugelassen", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                            Demomodus = True
                            NichtZugelassen = True
                        End If
                    Case "TischplanName1" : Tischplanname(1) = TempSetting2
                    Case "TischplanName2" : Tischplanname(2) = TempSetting2
                    Case "TischplanName3" : Tischplanname(3) = TempSetting2
                    Case "TischplanName4" : Tischplanname(4) = TempSetting2
                    ' CInt and CBool throw on text they cannot convert, ending the load with
                    ' earlier keys already applied.
                    Case "SplittTouchEbene" : SplittTouchEbene = CInt(TempSetting2)
                    Case "ZeigeFertig" : ZeigeFertig = CBool(TempSetting2)
                    Case "ArtikelKumuliertSenden" : ArtikelKumuliertSenden = CBool(TempSetting2)
                End Select
            Next
            Return Rueckgabetext
        End If
    End Function
    ''' <summary>
    ''' Loads the remote-display entries for table TN into Ferndisplay from index 1; six fields
    ''' each.
    ''' </summary>
    Public Function GetFernDisplayTCP(ByVal TN As Integer) As String

        Dim Fehlertext As String = ""
        Dim Empfangsstring As String = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_GETFERNDISPLAY|USER=" & PDABediener.Benutzer_ID.ToString & "|TABLE=" & TN.ToString & "|#")

        If Empfangsstring = "COMFEHLER" Then
            Return GlobalCommError
        End If

        ''Empfangene Daten aufteilen
        EmpfangeneDatenAufteilen(Empfangsstring)
        If Empfangsdaten.Fehlermeldung <> "" Then
            Return Empfangsdaten.Fehlermeldung
        End If
        ' Re-dimensioned to 0..1000; SendFerndisplayTCP indexes 1–1000 and depends on this size.
        ReDim Ferndisplay(1000)
        Dim Zeile As Integer
        Dim Spaltenzaehler As Integer = 1
        Dim Datenarray() As String = Empfangsdaten.DATA.Split(vbTab)
        For Zeile = 0 To Datenarray.Length - 6 Step 6
            'Stelle ermitteln
            If Spaltenzaehler > UBound(Ferndisplay) Then Exit For
            Ferndisplay(Spaltenzaehler).Buchungsnummer = Datenarray(Zeile).Replace(vbTab, "")
            Ferndisplay(Spaltenzaehler).PLU = Datenarray(Zeile + 1).Replace(vbTab, "")
            Ferndisplay(Spaltenzaehler).Bezeichnung = Datenarray(Zeile + 2).Replace(vbTab, "")
            Ferndisplay(Spaltenzaehler).FerndisplayKennung = Datenarray(Zeile + 3).Replace(vbTab, "")
            Ferndisplay(Spaltenzaehler).Abruf = Boolean.Parse(Datenarray(Zeile + 4).Replace(vbTab, ""))
            Ferndisplay(Spaltenzaehler).ReserveID = Long.Parse(Datenarray(Zeile + 5).Replace(vbTab, ""))
            Spaltenzaehler = Spaltenzaehler + 1
        Next
        Return ""
    End Function
    ''' <summary>
    ''' Sends ReserveID and Abruf of each loaded entry back as tab-separated pairs.
    ''' </summary>
    Public Function SendFerndisplayTCP() As String

        Dim Fehlertext As String = ""
        Dim Send As String = ""

        For Zeile As Integer = 1 To 1000
            ' Stops at the first row lacking Buchungsnummer or Bezeichnung, so entries after a gap
            ' are not sent; rows 1–3 filled and row 4 empty give three pairs.
            If Ferndisplay(Zeile).Buchungsnummer <> "" And Ferndisplay(Zeile).Bezeichnung <> "" Then
                Send = Send & Ferndisplay(Zeile).ReserveID.ToString & vbTab & Ferndisplay(Zeile).Abruf.ToString & vbTab
            Else
                Exit For
            End If
        Next

        Dim Empfangsstring As String = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_SENDFERNDISPLAY|USER=" & PDABediener.Benutzer_ID.ToString & "|DATA=" & Send & "|#")
        If Empfangsstring = "COMFEHLER" Then
            Return GlobalCommError
        End If
        ''Fehler anstehend
        EmpfangeneDatenAufteilen(Empfangsstring)
        If Empfangsdaten.Fehlermeldung <> "" Then
            Return Empfangsdaten.Fehlermeldung
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Sends the source in TABLE= and the target in DESTTABLE=; only the error text of the reply is
    ''' used.
    ''' </summary>
    Public Function TischUmsetzen(ByVal Quelltisch As Integer, ByVal Zieltisch As Integer) As String

        ''Fehlerflag
        Dim Fehlertext As String = ""

        ''Befehl zum Umsetzen senden; Zieltisch muss unbesetzt und aktiv sein
        Dim Empfangsstring As String
        Empfangsstring = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_SWITCHTABLE|USER=" & PDABediener.Benutzer_ID.ToString & "|TABLE=" & Quelltisch.ToString & "|DESTTABLE=" & Zieltisch.ToString & "|#")

        If Empfangsstring = "COMFEHLER" Then
            Return GlobalCommError
        End If

        ''Empfangene Daten aufteilen
        EmpfangeneDatenAufteilen(Empfangsstring)
        If Empfangsdaten.Fehlermeldung <> "" Then
            Return Empfangsdaten.Fehlermeldung
        End If

        Return ""
    End Function
    ''' <summary>
    ''' Scales the whole image into a new bitmap of breite × hoehe, stretching when aspect ratios
    ''' differ: 200×100 into 50×50 shrinks width by 4 and height by 2. The temporary copy is
    ''' disposed, img is left untouched, and the caller owns the returned bitmap.
    ''' </summary>
    Public Function GetRessourceInThisSize(ByVal img As System.Drawing.Image, ByVal breite As Integer, ByVal hoehe As Integer) As System.Drawing.Image
        Dim bmpImage As New Bitmap(img)
        Dim bmpCrop As New Bitmap(breite, hoehe)
        Dim Quelle As New System.Drawing.Rectangle(0, 0, bmpImage.Width, bmpImage.Height)
        Dim Ziel As New System.Drawing.Rectangle(0, 0, breite, hoehe)
        Dim g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmpCrop)
        g.DrawImage(bmpImage, Ziel, Quelle, System.Drawing.GraphicsUnit.Pixel)
        g.Dispose()
        bmpImage.Dispose()
        Return bmpCrop
    End Function
End Module
