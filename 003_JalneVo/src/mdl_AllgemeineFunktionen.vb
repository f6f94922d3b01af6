Option Explicit On

Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Every request in this module goes through TCPSenden. The caller builds a frame such as "#" &amp;
''' GeraeteID &amp; "|CMD_OPENTABLE|USER=5|TABLE=12|#" and gets back the raw reply text, or
''' "COMFEHLER" with the reason left in GlobalCommError. The wrappers below all follow the same
''' steps: call TCPSenden, check for "COMFEHLER", call EmpfangeneDatenAufteilen, then check
''' Empfangsdaten.Fehlermeldung. Most of them return "" on success and an error text otherwise.
''' </summary>
Module mdl_AllgemeineFunktionen
    ''' <summary>
    ''' The call blocks the UI thread until the reply ends with the "|#" marker or the connection
    ''' fails. Only the status panel and the DoEvents calls in this function and in warte keep the
    ''' screen alive. Only the first visible form in the fixed order buchen, Tischuebersicht, Setup,
    ''' Manager, Hauptform, ZimmerAuswahl gets the panel. The hiding code later uses the same order,
    ''' so the panel that is shown is the one that gets hidden again.
    ''' </summary>
    Public Function TCPSenden(ByVal message As String) As String
        'Sendet message und gibt auf ENTER, OK oder Fehlermeldung zurück
        If KommunikationsHinweis = True Then
            If frm_buchen.Visible = True Then
                ' The label is filled from the configured TCPTimeout before that value is clamped
                ' further down. The text shows seconds times 1000, for example 10 becomes "10000
                ' ms".
                frm_buchen.lbl_timeout.Text = (ProgrammSettings.TCPTimeout * 1000).ToString & " ms"
                frm_buchen.Panel_sendenempfangen.Visible = True
            ElseIf frm_Tischuebersicht.Visible = True Then
                frm_Tischuebersicht.lbl_timeout.Text = (ProgrammSettings.TCPTimeout * 1000).ToString & " ms"
                frm_Tischuebersicht.Panel_sendenempfangen.Visible = True
            ElseIf frm_Setup.Visible = True Then
                frm_Setup.lbl_timeout.Text = (ProgrammSettings.TCPTimeout * 1000).ToString & " ms"
                frm_Setup.Panel_sendenempfangen.Visible = True
            ElseIf frm_Manager.Visible = True Then
                frm_Manager.lbl_timeout.Text = (ProgrammSettings.TCPTimeout * 1000).ToString & " ms"
                frm_Manager.Panel_sendenempfangen.Visible = True
            ElseIf frm_Hauptform.Visible = True Then
                frm_Hauptform.lbl_timeout.Text = (ProgrammSettings.TCPTimeout * 1000).ToString & " ms"
                frm_Hauptform.Panel_sendenempfangen.Visible = True
            ElseIf frm_ZimmerAuswahl.Visible = True Then
                frm_ZimmerAuswahl.lbl_timeout.Text = (ProgrammSettings.TCPTimeout * 1000).ToString & " ms"
                frm_ZimmerAuswahl.Panel_sendenempfangen.Visible = True
            End If
            ' DoEvents lets the panel and label paint before the blocking connect and read begin.
            ' Without it, the panel would only appear after the exchange had already finished.
            System.Windows.Forms.Application.DoEvents()
        End If

        Dim Ergebnis As String = ""
        Dim AnzahlVersuche As Integer = 0
        Dim AktuelleZeitNeu As Integer = 0
        Dim GesamtZeitinMS As Integer = 0

        Dim StartTime As Integer = 0

        ' The literal address is only a starting value. It is replaced right away by the
        ' configured Serveradresse, and if that cannot be parsed the function returns before any
        ' network activity.
        Dim ip As IPAddress = IPAddress.Parse("10.0.0.127")
        Try
            ip = IPAddress.Parse(ProgrammSettings.Serveradresse)
        Catch
            ' An unparsable address ends the call at once with "COMFEHLER". The panel is hidden
            ' here because the normal hiding code at the end of the function is skipped.
            ' LetzteCommunikationStartMS is not updated on this path.
            Ergebnis = "COMFEHLER"
            GlobalCommError = "IP-Adresse " & ProgrammSettings.Serveradresse & " ist nicht inkorrekt!"
            If KommunikationsHinweis = True Then
                If frm_buchen.Visible = True Then
                    frm_buchen.Panel_sendenempfangen.Visible = False
                ElseIf frm_Tischuebersicht.Visible = True Then
                    frm_Tischuebersicht.Panel_sendenempfangen.Visible = False
                ElseIf frm_Setup.Visible = True Then
                    frm_Setup.Panel_sendenempfangen.Visible = False
                ElseIf frm_Manager.Visible = True Then
                    frm_Manager.Panel_sendenempfangen.Visible = False
                ElseIf frm_Hauptform.Visible = True Then
                    frm_Hauptform.Panel_sendenempfangen.Visible = False
                ElseIf frm_ZimmerAuswahl.Visible = True Then
                    frm_ZimmerAuswahl.Panel_sendenempfangen.Visible = False
                End If
            End If
            TCPSenden = Ergebnis
            Exit Function
        End Try
        ' The endpoint is built once and reused for every retry attempt in the loop below.
        Dim endpoint As New IPEndPoint(ip, ProgrammSettings.Portnummer)
        ' Values outside 6 to 15 are forced to 15 and written back into the settings. For example,
        ' 4 becomes 15, 20 becomes 15, and 10 stays 10, which gives a Timeout of 10000 ms. The
        ' same clamped value serves as the connect timeout and as the limit that decides whether a
        ' retry is allowed.
        If ProgrammSettings.TCPTimeout < 6 Or ProgrammSettings.TCPTimeout > 15 Then ProgrammSettings.TCPTimeout = 15
        Dim Timeout As Integer = ProgrammSettings.TCPTimeout * 1000
        ' GlobalCommError is cleared once before the first attempt, not per attempt. A failed
        ' attempt followed by a successful retry leaves the earlier text in place. Callers only
        ' read it when the result is "COMFEHLER".
        GlobalCommError = ""
        Do
            ' AnzahlVersuche counts attempts starting at 1. The error branches below set it to 3
            ' to stop any further retries.
            AnzahlVersuche = AnzahlVersuche + 1
            Try
                ' Masking with Integer.MaxValue clears the sign bit, so the tick value is never
                ' negative. The elapsed time later is simply the end value minus this start value.
                StartTime = Environment.TickCount And Integer.MaxValue
                Dim client As New TcpClient
                ' If Connect throws, the exception is swallowed and client stays the fresh,
                ' unconnected TcpClient. GetStream then throws, and the outer Catch turns that
                ' into a "COMFEHLER" result.
                Try
                    Dim cliConnector As New cliConnector()
                    client = cliConnector.Connect(endpoint, Timeout)
                Catch ex As Exception
                End Try
                ' Code page 1252 is used for both sending and receiving, so characters such as
                ' umlauts take one byte each and survive the round trip unchanged.
                Dim data As Byte() = System.Text.Encoding.GetEncoding(1252).GetBytes(message)
                Dim stream As NetworkStream = client.GetStream()
                stream.Write(data, 0, data.Length)

                Dim responseData As [String] = [String].Empty
                Dim bytes As Integer = 0

                ' The loop appends each chunk to responseData and searches the whole accumulated
                ' text for "|#". A marker split across two reads is therefore still found. Reading
                ' stops at the first marker, even if the server sends more data after it.
                While True
                    If stream.CanRead = False Then
                        Exit While
                    End If
                    ' A VB array is declared by its upper bound, so the buffer holds
                    ' ReceiveBufferSize + 1 bytes, while Read fills at most ReceiveBufferSize of
                    ' them.
                    data = New [Byte](client.ReceiveBufferSize) {}

                    bytes = stream.Read(data, 0, client.ReceiveBufferSize)
                    ' The register closed the connection before the end marker: an I/O error (57).
                    If bytes = 0 Then client.Close() : Throw New System.IO.IOException()
                    ' Only the bytes actually read are decoded, so stale buffer content from a
                    ' larger earlier chunk never reaches responseData.
                    responseData = responseData & System.Text.Encoding.GetEncoding(1252).GetString(data, 0, bytes)

                    'traps ermitteln
                    If InStr(responseData, "|#") > 0 Then
                        Exit While
                    End If
                End While

                ' The stream and client are closed after every exchange. Each call to TCPSenden
                ' therefore opens its own connection.
                data = Nothing
                stream.Close()
                stream = Nothing
                client.Close()
                client = Nothing

                ' The elapsed time is only measured on the success path. After a failure
                ' GesamtZeitinMS keeps its previous value, which is 0 on the first attempt.
                AktuelleZeitNeu = Environment.TickCount And Integer.MaxValue
                GesamtZeitinMS = AktuelleZeitNeu - StartTime
                Ergebnis = responseData
                ' A successful exchange resets the title colours of the booking form to white, but
                ' only while that form is visible.
                If frm_buchen.Visible = True Then
                    frm_buchen.Panel_Titel.BackColor = Color.White
                    frm_buchen.lbl_Titel.BackColor = Color.White
                End If
            Catch
                ' Err.Number comes from the VB error object mapped from the caught exception. Only
                ' case 57 leaves AnzahlVersuche unchanged, so only the "busy" result can lead to a
                ' retry. Case 5 and every other number set the counter to 3, which ends the loop
                ' after this pass.
                Select Case Err.Number
                    Case 57
                        Ergebnis = "COMFEHLER"
                        GlobalCommError = "Kasse ist beschäftigt"
                    Case 5
                        Ergebnis = "COMFEHLER"
                        GlobalCommError = "Kasse ist nicht erreichbar"
                        AnzahlVersuche = 3
                    Case Else
                        Ergebnis = "COMFEHLER"
                        GlobalCommError = "unbehandelter Kommunikationsfehler Nr.: " & Err.Number.ToString & " " & Err.Description.ToString
                        AnzahlVersuche = 3
                End Select
            End Try

            ' A retry needs three things: the result is COMFEHLER, ZweimalVersuchen is set, and
            ' fewer than three attempts have been made. For example, attempt 1 fails with 57, so 1
            ' < 3, warte(1) runs, GesamtZeitinMS is still 0 and below Timeout, and the loop
            ' continues. Attempt 2 goes the same way. After attempt 3 the count is no longer below
            ' 3, so the loop exits. That makes at most three attempts.
            If Ergebnis = "COMFEHLER" And ProgrammSettings.ZweimalVersuchen = True And AnzahlVersuche < 3 Then 'bei nur 1x probieren bei Problemen das gerät beschäftigt zu weit gehen kann!
                warte(1)
                If GesamtZeitinMS < Timeout Then
                    Continue Do
                End If
            End If
            Exit Do
        Loop


        ' The masked tick count is recorded after the exchange ends, on both success and failure.
        ' Only the bad-address early exit skips it.
        LetzteCommunikationStartMS = Environment.TickCount And Integer.MaxValue
        If KommunikationsHinweis = True Then
            If frm_buchen.Visible = True Then
                frm_buchen.Panel_sendenempfangen.Visible = False
            ElseIf frm_Tischuebersicht.Visible = True Then
                frm_Tischuebersicht.Panel_sendenempfangen.Visible = False
            ElseIf frm_Setup.Visible = True Then
                frm_Setup.Panel_sendenempfangen.Visible = False
            ElseIf frm_Manager.Visible = True Then
                frm_Manager.Panel_sendenempfangen.Visible = False
            ElseIf frm_Hauptform.Visible = True Then
                frm_Hauptform.Panel_sendenempfangen.Visible = False
            ElseIf frm_ZimmerAuswahl.Visible = True Then
                frm_ZimmerAuswahl.Panel_sendenempfangen.Visible = False
            End If
        End If
        TCPSenden = Ergebnis
    End Function
    ''' <summary>
    ''' ToOADate counts in days, so the wait length is Sekunden / 100000 of a day. For example,
    ''' warte(1) waits 86400 / 100000 = 0.864 seconds. It is a busy loop that pumps messages through
    ''' DoEvents, so UI events, including clicks that start other actions, can run while it waits.
    ''' </summary>
    Public Sub warte(ByVal Sekunden As Double)
        Dim Haelfte As Double
        Dim StartZeit As Double
        Haelfte = Sekunden / 100000
        StartZeit = System.DateTime.Now.ToOADate()
        Do Until System.DateTime.Now.ToOADate() >= StartZeit + Haelfte
            System.Windows.Forms.Application.DoEvents()
        Loop
    End Sub
    ''' <summary>
    ''' The reply is split into the global Empfangsdaten, which every wrapper reads right after this
    ''' call. The next call overwrites it. The fields are reset first, and the parsers then run one
    ''' after another. If one parser throws, the fields before it already hold new values and the
    ''' fields after it stay at their reset values.
    ''' </summary>
    Public Sub EmpfangeneDatenAufteilen(ByVal EmpfangsInhalt As String)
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

        Empfangsdaten.Fehlermeldung = ErmittlePDAFehlermeldung(EmpfangsInhalt)
        ' IstOk is not in the reset list above, but it is always reassigned here.
        Empfangsdaten.IstOk = ErmittlePDAOK(EmpfangsInhalt)
        Empfangsdaten.DEVICEID = ErmittlePDAID(EmpfangsInhalt)
        Empfangsdaten.PAYMENT_METHODE = ErmittlePDAPaymentMehtode(EmpfangsInhalt)
        Empfangsdaten.VALUE = ErmittlePDAValue(EmpfangsInhalt)
        Empfangsdaten.CMD = ErmittlePDACommand(EmpfangsInhalt)
        Empfangsdaten.USER = ErmittlePDAUser(EmpfangsInhalt)
        Empfangsdaten.USERNAME = ErmittlePDAUsername(EmpfangsInhalt)
        Empfangsdaten.DESTTABLE = ErmittlePDADestinationTable(EmpfangsInhalt)
        Empfangsdaten.TABLE = ErmittlePDATable(EmpfangsInhalt)
        Empfangsdaten.DATA = ErmittlePDAData(EmpfangsInhalt)
    End Sub

    ''' <summary>
    ''' The XML must have the root BedienerStructure with every child element present.
    ''' SelectSingleNode returns Nothing for a missing element, so InnerText then throws. Malformed
    ''' numbers or booleans make Integer.Parse or Boolean.Parse throw. Fields are written in order,
    ''' so a failure leaves PDABediener partly updated.
    ''' </summary>
    Public Sub HoleBedienerInfosAusXMLDaten(ByVal Daten As String)
        Dim xDoc As System.Xml.XmlDocument = New System.Xml.XmlDocument
        ' With XmlResolver set to Nothing, LoadXml does not fetch external DTDs or entities that
        ' the text refers to.
        xDoc.XmlResolver = Nothing
        xDoc.LoadXml(Daten)
        PDABediener.Name = xDoc.SelectSingleNode("/BedienerStructure/Name").InnerText()
        PDABediener.Benutzer_ID = Integer.Parse(xDoc.SelectSingleNode("/BedienerStructure/Benutzer_ID").InnerText())
        ' Boolean.Parse accepts "True" or "False" in any letter case, with surrounding white
        ' space, and throws on anything else, including "1" or "0".
        PDABediener.gesperrt = Boolean.Parse(xDoc.SelectSingleNode("/BedienerStructure/gesperrt").InnerText())
        PDABediener.ManagerRecht = Boolean.Parse(xDoc.SelectSingleNode("/BedienerStructure/ManagerRecht").InnerText())
        PDABediener.StornoRecht = Boolean.Parse(xDoc.SelectSingleNode("/BedienerStructure/StornoRecht").InnerText())
        PDABediener.PreisAenderungsRecht = Boolean.Parse(xDoc.SelectSingleNode("/BedienerStructure/PreisAenderungsRecht").InnerText())
        PDABediener.AlleTischnummernRecht = Boolean.Parse(xDoc.SelectSingleNode("/BedienerStructure/AlleTischnummernRecht").InnerText())
        PDABediener.Revierzwang = Boolean.Parse(xDoc.SelectSingleNode("/BedienerStructure/Revierzwang").InnerText())
        PDABediener.RevierzwangVonTisch = Integer.Parse(xDoc.SelectSingleNode("/BedienerStructure/RevierzwangVonTisch").InnerText())
        PDABediener.RevierzwangBisTisch = Integer.Parse(xDoc.SelectSingleNode("/BedienerStructure/RevierzwangBisTisch").InnerText())
        PDABediener.Sonderberechtigung1 = Boolean.Parse(xDoc.SelectSingleNode("/BedienerStructure/Sonderberechtigung1").InnerText())
        PDABediener.Sonderberechtigung2 = Boolean.Parse(xDoc.SelectSingleNode("/BedienerStructure/Sonderberechtigung2").InnerText())
        PDABediener.Sonderberechtigung3 = Boolean.Parse(xDoc.SelectSingleNode("/BedienerStructure/Sonderberechtigung3").InnerText())
        xDoc = Nothing
    End Sub
    ''' <summary>
    ''' All the Ermittle parsers work the same way. They find the key with IndexOf, cut off the key,
    ''' and return the text up to the next "|". For example, "...|ERROR=abc|#" gives "abc". A match
    ''' at index 0 counts as absent because of Pos &gt; 0. That works because every frame starts
    ''' with "#". If no "|" follows the key, IndexOf gives -1 and Substring throws.
    ''' </summary>
    Public Function ErmittlePDAFehlermeldung(ByVal Zeichenkette As String) As String
        Dim Pos As Integer = 0
        Dim RestStr As String = ""

        Pos = Zeichenkette.IndexOf("ERROR=")
        If Pos > 0 Then
            RestStr = Zeichenkette.Substring(Pos + 6)
            Pos = RestStr.IndexOf("|")
            Return RestStr.Substring(0, Pos)
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' This returns True if "OK" appears anywhere after index 0. That includes appearances inside
    ''' other keys or values, not just as a field of its own.
    ''' </summary>
    Public Function ErmittlePDAOK(ByVal Zeichenkette As String) As Boolean
        Dim Pos As Integer = 0
        Dim RestStr As String = ""

        Pos = Zeichenkette.IndexOf("OK")
        If Pos > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' The return type is Integer, so the cut-out text is converted implicitly. Text that is not
    ''' numeric throws InvalidCastException, and a missing key gives 0. For example,
    ''' "#3|CMD_OPENTABLE|USER=5|TABLE=12|#" gives 12. IndexOf returns the first occurrence, so the
    ''' result depends on which key containing "TABLE=" comes first in the text.
    ''' </summary>
    Public Function ErmittlePDATable(ByVal Zeichenkette As String) As Integer
        Dim Pos As Integer = 0
        Dim RestStr As String = ""

        Pos = Zeichenkette.IndexOf("TABLE=")
        If Pos > 0 Then
            RestStr = Zeichenkette.Substring(Pos + 6)
            Pos = RestStr.IndexOf("|")
            Return RestStr.Substring(0, Pos)
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' The offset 10 is the length of "DESTTABLE=". Everything else works like the TABLE parser,
    ''' including the default of 0 when the key is absent.
    ''' </summary>
    Public Function ErmittlePDADestinationTable(ByVal Zeichenkette As String) As Integer
        Dim Pos As Integer = 0
        Dim RestStr As String = ""

        Pos = Zeichenkette.IndexOf("DESTTABLE=")
        If Pos > 0 Then
            RestStr = Zeichenkette.Substring(Pos + 10)
            Pos = RestStr.IndexOf("|")
            Return RestStr.Substring(0, Pos)
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' EmpfangeneDatenAufteilen does not call this parser. It uses the same cutting rule, with 8 as
    ''' the length of "PRINTER=".
    ''' </summary>
    Public Function ErmittlePDAPrinter(ByVal Zeichenkette As String) As Integer
        Dim Pos As Integer = 0
        Dim RestStr As String = ""

        Pos = Zeichenkette.IndexOf("PRINTER=")
        If Pos > 0 Then
            RestStr = Zeichenkette.Substring(Pos + 8)
            Pos = RestStr.IndexOf("|")
            Return RestStr.Substring(0, Pos)
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' In the same example frame, "USER=5|" gives 5. "USERNAME=" does not contain the text "USER=",
    ''' so the two keys never match each other.
    ''' </summary>
    Public Function ErmittlePDAUser(ByVal Zeichenkette As String) As Integer
        Dim Pos As Integer = 0
        Dim RestStr As String = ""

        Pos = Zeichenkette.IndexOf("USER=")
        If Pos > 0 Then
            RestStr = Zeichenkette.Substring(Pos + 5)
            Pos = RestStr.IndexOf("|")
            Return RestStr.Substring(0, Pos)
        Else
            Return 0
        End If
    End Function
    Public Function ErmittlePDAUsername(ByVal Zeichenkette As String) As String
        Dim Pos As Integer = 0
        Dim RestStr As String = ""

        Pos = Zeichenkette.IndexOf("USERNAME=")
        If Pos > 0 Then
            ' The offset comes from the key's own length instead of a literal, which gives the
            ' same result as writing 9.
            RestStr = Zeichenkette.Substring(Pos + ("USERNAME=").Length)
            Pos = RestStr.IndexOf("|")
            Return RestStr.Substring(0, Pos)
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Only the part after "CMD_" is returned. For example, "|CMD_OPENTABLE|" gives "OPENTABLE",
    ''' and a frame without "CMD_" after index 0 gives "".
    ''' </summary>
    Public Function ErmittlePDACommand(ByVal Zeichenkette As String) As String
        Dim Pos As Integer = 0
        Dim RestStr As String = ""

        Pos = Zeichenkette.IndexOf("CMD_")
        'Kommando kann auch einen anderen Namen haben (CMD von der Gegenseite)
        If Pos > 0 Then
            RestStr = Zeichenkette.Substring(Pos + 4)
            Pos = RestStr.IndexOf("|")
            Return RestStr.Substring(0, Pos)
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' VALUE stays text here. Callers such as GetLagerStand and LoadArtikelTCP convert it
    ''' themselves, and those conversions throw if the text is not numeric.
    ''' </summary>
    Public Function ErmittlePDAValue(ByVal Zeichenkette As String) As String
        Dim Pos As Integer = 0
        Dim RestStr As String = ""
        Pos = Zeichenkette.IndexOf("VALUE=")
        If Pos > 0 Then
            RestStr = Zeichenkette.Substring(Pos + 6)
            Pos = RestStr.IndexOf("|")
            Return RestStr.Substring(0, Pos)
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' The offset 16 is the length of "PAYMENT_METHODE=". The value is converted to Integer, and an
    ''' absent key gives 0.
    ''' </summary>
    Public Function ErmittlePDAPaymentMehtode(ByVal Zeichenkette As String) As Integer
        Dim Pos As Integer = 0
        Dim RestStr As String = ""

        Pos = Zeichenkette.IndexOf("PAYMENT_METHODE=")
        If Pos > 0 Then
            RestStr = Zeichenkette.Substring(Pos + 16)
            Pos = RestStr.IndexOf("|")
            Return RestStr.Substring(0, Pos)
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' The offset 9 is the length of "DEVICEID=". An absent key gives "".
    ''' </summary>
    Public Function ErmittlePDAID(ByVal Zeichenkette As String) As String
        Dim Pos As Integer = 0
        Dim RestStr As String = ""

        Pos = Zeichenkette.IndexOf("DEVICEID=")
        If Pos > 0 Then
            RestStr = Zeichenkette.Substring(Pos + 9)
            Pos = RestStr.IndexOf("|")
            Return RestStr.Substring(0, Pos)
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' DATA is the only field cut at "|#" instead of "|", so list payloads may contain "|"
    ''' characters. If the terminator is missing, the result is "" rather than an exception. The
    ''' lists inside DATA are tab-separated.
    ''' </summary>
    Public Function ErmittlePDAData(ByVal Zeichenkette As String) As String
        Dim Pos As Integer = 0
        Dim RestStr As String = ""
        Pos = Zeichenkette.IndexOf("DATA=")
        If Pos > 0 Then
            RestStr = Zeichenkette.Substring(Pos + 5)
            Pos = RestStr.IndexOf("|#")
            If Pos < 0 Then
                Return ""
            Else
                Return RestStr.Substring(0, Pos)
            End If
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Each table record has six tab-separated fields: number, waiter, sum, name, occupied,
    ''' visible. Bediener, Summe and belegt are cleared for tables 1 to 2000 first. Name and
    ''' sichtbar keep their old values for tables missing from the reply. Tischliste must have an
    ''' upper bound of at least 2000 for the reset loop to work.
    ''' </summary>
    Public Function LadeAlleTischeTCP() As String
        'Tischstatus holen

        Dim Ergebnis As String = ""
        Dim TischDaten() As String
        Dim TischNummer As Integer
        Dim i, k As Integer

        Ergebnis = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_GETTABLELIST|USER=" & PDABediener.Benutzer_ID.ToString & "|VALUE=ALL|#")
        If Ergebnis = "COMFEHLER" Then
            LadeAlleTischeTCP = GlobalCommError
        Else
            EmpfangeneDatenAufteilen(Ergebnis)

            If Empfangsdaten.Fehlermeldung <> "" Then
                LadeAlleTischeTCP = Empfangsdaten.Fehlermeldung
            Else
                TischDaten = Empfangsdaten.DATA.Split(vbTab)
                MaxTischAnzahlLoaded = 0
                For k = 1 To 2000
                    Tischliste(k).Bediener = 0
                    Tischliste(k).Summe = 0
                    Tischliste(k).belegt = False
                Next
                ' The stride is six: the i += 5 at the end plus the For step of 1. For example,
                ' two records followed by a trailing tab give 13 elements, so i runs from 0 to 7.
                ' i=0 handles elements 0 to 5, then i=6 handles elements 6 to 11, and then i=12
                ' ends the loop. An incomplete final record is ignored.
                For i = 0 To TischDaten.Length - 6
                    ' The text is converted implicitly to Integer. A non-numeric table number
                    ' throws and ends the whole load.
                    TischNummer = TischDaten(i)
                    ' A table number outside the array is skipped, but the stride below still
                    ' advances past its six fields, so the records that follow stay aligned.
                    If TischNummer >= 0 And TischNummer <= UBound(Tischliste) Then
                        Tischliste(TischNummer).Bediener = Integer.Parse(TischDaten(i + 1).Replace(vbTab, ""))
                        Tischliste(TischNummer).Summe = Double.Parse(TischDaten(i + 2).Replace(vbTab, ""))
                        Tischliste(TischNummer).Name = TischDaten(i + 3).Replace(vbTab, "")
                        Tischliste(TischNummer).belegt = Boolean.Parse(TischDaten(i + 4).Replace(vbTab, ""))
                        Tischliste(TischNummer).sichtbar = Boolean.Parse(TischDaten(i + 5).Replace(vbTab, ""))
                        ' This counts the records accepted, not the highest table number. For
                        ' example, tables 5 and 90 give a count of 2.
                        MaxTischAnzahlLoaded = MaxTischAnzahlLoaded + 1
                    End If
                    i = i + 5
                Next
                LadeAlleTischeTCP = ""
            End If
        End If
    End Function
    ''' <summary>
    ''' This sends VALUE=NAME and clears only Name beforehand. All six fields are still written for
    ''' every table listed in the reply, and the other fields of unlisted tables keep their values.
    ''' </summary>
    Public Function LadeAlleTischNamenTCP() As String
        'Tischstatus holen

        Dim Ergebnis As String = ""
        Dim TischDaten() As String
        Dim TischNummer As Integer
        Dim i, k As Integer

        Ergebnis = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_GETTABLELIST|USER=" & PDABediener.Benutzer_ID.ToString & "|VALUE=NAME|#")
        If Ergebnis = "COMFEHLER" Then
            LadeAlleTischNamenTCP = GlobalCommError
        Else
            EmpfangeneDatenAufteilen(Ergebnis)

            If Empfangsdaten.Fehlermeldung <> "" Then
                LadeAlleTischNamenTCP = Empfangsdaten.Fehlermeldung
            Else
                TischDaten = Empfangsdaten.DATA.Split(vbTab)

                For k = 1 To 2000
                    Tischliste(k).Name = ""
                Next

                MaxTischAnzahlLoaded = 0

                For i = 0 To TischDaten.Length - 6
                    TischNummer = TischDaten(i)
                    If TischNummer >= 0 And TischNummer <= UBound(Tischliste) Then
                        Tischliste(TischNummer).Bediener = Integer.Parse(TischDaten(i + 1).Replace(vbTab, ""))
                        Tischliste(TischNummer).Summe = Double.Parse(TischDaten(i + 2).Replace(vbTab, ""))
                        Tischliste(TischNummer).Name = TischDaten(i + 3).Replace(vbTab, "")
                        Tischliste(TischNummer).belegt = Boolean.Parse(TischDaten(i + 4).Replace(vbTab, ""))
                        Tischliste(TischNummer).sichtbar = Boolean.Parse(TischDaten(i + 5).Replace(vbTab, ""))
                        MaxTischAnzahlLoaded = MaxTischAnzahlLoaded + 1
                    End If
                    i = i + 5
                Next
                LadeAlleTischNamenTCP = ""
            End If
        End If
    End Function
    ''' <summary>
    ''' This sends VALUE=STAMMGAST. Its reset and parsing are the same as the NAME variant: only
    ''' Name is cleared first, and records have six fields.
    ''' </summary>
    Public Function LadeAlleStammgaesteTCP() As String
        'Tischstatus holen

        Dim Ergebnis As String = ""
        Dim TischDaten() As String
        Dim TischNummer As Integer
        Dim i, k As Integer

        Ergebnis = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_GETTABLELIST|USER=" & PDABediener.Benutzer_ID.ToString & "|VALUE=STAMMGAST|#")
        If Ergebnis = "COMFEHLER" Then
            LadeAlleStammgaesteTCP = GlobalCommError
        Else
            EmpfangeneDatenAufteilen(Ergebnis)

            If Empfangsdaten.Fehlermeldung <> "" Then
                LadeAlleStammgaesteTCP = Empfangsdaten.Fehlermeldung
            Else
                TischDaten = Empfangsdaten.DATA.Split(vbTab)

                For k = 1 To 2000
                    Tischliste(k).Name = ""
                Next

                MaxTischAnzahlLoaded = 0

                For i = 0 To TischDaten.Length - 6
                    TischNummer = TischDaten(i)
                    If TischNummer >= 0 And TischNummer <= UBound(Tischliste) Then
                        Tischliste(TischNummer).Bediener = Integer.Parse(TischDaten(i + 1).Replace(vbTab, ""))
                        Tischliste(TischNummer).Summe = Double.Parse(TischDaten(i + 2).Replace(vbTab, ""))
                        Tischliste(TischNummer).Name = TischDaten(i + 3).Replace(vbTab, "")
                        Tischliste(TischNummer).belegt = Boolean.Parse(TischDaten(i + 4).Replace(vbTab, ""))
                        Tischliste(TischNummer).sichtbar = Boolean.Parse(TischDaten(i + 5).Replace(vbTab, ""))
                        MaxTischAnzahlLoaded = MaxTischAnzahlLoaded + 1
                    End If
                    i = i + 5
                Next
                LadeAlleStammgaesteTCP = ""
            End If
        End If
    End Function
    ''' <summary>
    ''' This sends VALUE=OWN. Its reset and parsing are the same as the VALUE=ALL variant, so tables
    ''' not in the reply end up as unoccupied with no waiter and a sum of 0.
    ''' </summary>
    Public Function LadeEigeneTischeTCP() As String
        'Tischstatus holen

        Dim Ergebnis As String = ""
        Dim TischDaten() As String
        Dim TischNummer As Integer
        Dim i, k As Integer

        Ergebnis = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_GETTABLELIST|USER=" & PDABediener.Benutzer_ID.ToString & "|VALUE=OWN|#")
        If Ergebnis = "COMFEHLER" Then
            LadeEigeneTischeTCP = GlobalCommError
        Else
            EmpfangeneDatenAufteilen(Ergebnis)

            If Empfangsdaten.Fehlermeldung <> "" Then
                LadeEigeneTischeTCP = Empfangsdaten.Fehlermeldung
            Else
                TischDaten = Empfangsdaten.DATA.Split(vbTab)

                For k = 1 To 2000
                    Tischliste(k).Bediener = 0
                    Tischliste(k).Summe = 0
                    Tischliste(k).belegt = False
                Next

                MaxTischAnzahlLoaded = 0

                For i = 0 To TischDaten.Length - 6
                    TischNummer = TischDaten(i)
                    If TischNummer >= 0 And TischNummer <= UBound(Tischliste) Then
                        Tischliste(TischNummer).Bediener = Integer.Parse(TischDaten(i + 1).Replace(vbTab, ""))
                        Tischliste(TischNummer).Summe = Double.Parse(TischDaten(i + 2).Replace(vbTab, ""))
                        Tischliste(TischNummer).Name = TischDaten(i + 3).Replace(vbTab, "")
                        Tischliste(TischNummer).belegt = Boolean.Parse(TischDaten(i + 4).Replace(vbTab, ""))
                        Tischliste(TischNummer).sichtbar = Boolean.Parse(TischDaten(i + 5).Replace(vbTab, ""))
                        MaxTischAnzahlLoaded = MaxTischAnzahlLoaded + 1
                    End If
                    i = i + 5
                Next
                LadeEigeneTischeTCP = ""
            End If
        End If
    End Function
    ''' <summary>
    ''' This sends VALUE=OCCUPIED, with the same reset and six-field parsing as the VALUE=ALL
    ''' variant.
    ''' </summary>
    Public Function LadeBelegteTischeTCP() As String
        'Tischstatus holen

        Dim Ergebnis As String = ""
        Dim TischDaten() As String
        Dim TischNummer As Integer
        Dim i, k As Integer

        Ergebnis = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_GETTABLELIST|USER=" & PDABediener.Benutzer_ID.ToString & "|VALUE=OCCUPIED|#")
        If Ergebnis = "COMFEHLER" Then
            LadeBelegteTischeTCP = GlobalCommError
        Else
            EmpfangeneDatenAufteilen(Ergebnis)

            If Empfangsdaten.Fehlermeldung <> "" Then
                LadeBelegteTischeTCP = Empfangsdaten.Fehlermeldung
            Else
                TischDaten = Empfangsdaten.DATA.Split(vbTab)

                For k = 1 To 2000
                    Tischliste(k).Bediener = 0
                    Tischliste(k).Summe = 0
                    Tischliste(k).belegt = False
                Next

                MaxTischAnzahlLoaded = 0

                For i = 0 To TischDaten.Length - 6
                    TischNummer = TischDaten(i)
                    If TischNummer >= 0 And TischNummer <= UBound(Tischliste) Then
                        Tischliste(TischNummer).Bediener = Integer.Parse(TischDaten(i + 1).Replace(vbTab, ""))
                        Tischliste(TischNummer).Summe = Double.Parse(TischDaten(i + 2).Replace(vbTab, ""))
                        Tischliste(TischNummer).Name = TischDaten(i + 3).Replace(vbTab, "")
                        Tischliste(TischNummer).belegt = Boolean.Parse(TischDaten(i + 4).Replace(vbTab, ""))
                        Tischliste(TischNummer).sichtbar = Boolean.Parse(TischDaten(i + 5).Replace(vbTab, ""))
                        MaxTischAnzahlLoaded = MaxTischAnzahlLoaded + 1
                    End If
                    i = i + 5
                Next
                LadeBelegteTischeTCP = ""
            End If
        End If
    End Function


    ''' <summary>
    ''' Errors are shown in a message box here instead of being returned. The result is VALUE
    ''' converted implicitly to Double, and a non-numeric VALUE throws.
    ''' </summary>
    Public Function GetLagerStand(ByVal ArtNr As String) As Double
        'Lagerstand eines Artikels holen

        Dim Ergebnis As String = ""

        Ergebnis = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_GETLAGERSTAND|VALUE=" & ArtNr & "|#")
        ' An error is shown, and the stock then counts as 0.
        If Ergebnis = "COMFEHLER" Then
            MsgBox(GlobalCommError)
        Else
            EmpfangeneDatenAufteilen(Ergebnis)

            If Empfangsdaten.Fehlermeldung <> "" Then
                MsgBox(Empfangsdaten.Fehlermeldung)
            Else
                GetLagerStand = Empfangsdaten.VALUE
            End If
        End If


    End Function


    ''' <summary>
    ''' The default Untertisch of -1 is sent as "SUBTABLE=-1". EgalObGesperrt is passed through
    ''' unchanged as VALUE, so "" sends an empty field.
    ''' </summary>
    Public Function Infobelegdruck(ByVal TiNu As Integer, Optional ByVal EgalObGesperrt As String = "", Optional Untertisch As Integer = -1) As String
        Dim Ergebnis As String = ""

        Ergebnis = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_INFOPRINT|USER=" & PDABediener.Benutzer_ID.ToString & "|TABLE=" & TiNu.ToString & "|SUBTABLE=" & Untertisch.ToString & "|VALUE=" & EgalObGesperrt & "|#")
        If Ergebnis = "COMFEHLER" Then
            Infobelegdruck = GlobalCommError
        Else
            EmpfangeneDatenAufteilen(Ergebnis)

            If Empfangsdaten.Fehlermeldung <> "" Then
                Infobelegdruck = Empfangsdaten.Fehlermeldung
            Else
                Infobelegdruck = "" 'erfolgreich
            End If
        End If
    End Function
    ''' <summary>
    ''' Empty optional strings still go out as empty fields, such as "CUSTOMER=|". Prozente.ToString
    ''' uses the current culture, so under a German culture 10.5 is sent as "10,5".
    ''' </summary>
    Public Function Tischabrechnung(ByVal TiNu As Integer, ByVal Zahlungsart As String, Optional ByVal Untertisch As Integer = -1, Optional ByVal Kundennnummer As String = "", Optional ByVal ZimmerBuchungsNummer As String = "", Optional ByVal Prozente As Double = 0) As String
        Dim Ergebnis As String = ""
        Ergebnis = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_BILLING|USER=" & PDABediener.Benutzer_ID.ToString & "|TABLE=" & TiNu.ToString & "|SUBTABLE=" & Untertisch.ToString & "|PAYMENT_METHODE=" & Zahlungsart & "|CUSTOMER=" & Kundennnummer & "|ROOM=" & ZimmerBuchungsNummer & "|VALUE=" & Prozente.ToString() & "|#")
        If Ergebnis = "COMFEHLER" Then
            Tischabrechnung = GlobalCommError
        Else
            EmpfangeneDatenAufteilen(Ergebnis)

            If Empfangsdaten.Fehlermeldung <> "" Then
                Tischabrechnung = Empfangsdaten.Fehlermeldung
            Else
                Tischabrechnung = "" 'erfolgreich
            End If
        End If
    End Function

    ''' <summary>
    ''' The request carries only the device and the user. The result is "" or the error text.
    ''' </summary>
    Public Function EntsperreAlleTische() As String
        Dim Ergebnis As String = ""

        Ergebnis = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_UNLOCKALLTABLES|USER=" & PDABediener.Benutzer_ID.ToString & "|#")
        If Ergebnis = "COMFEHLER" Then
            EntsperreAlleTische = GlobalCommError
        Else
            EmpfangeneDatenAufteilen(Ergebnis)

            If Empfangsdaten.Fehlermeldung <> "" Then
                EntsperreAlleTische = Empfangsdaten.Fehlermeldung
            Else
                EntsperreAlleTische = ""
            End If
        End If
    End Function

    ''' <summary>
    ''' Sperre is sent unchanged as VALUE. The result is "" or the error text.
    ''' </summary>
    Public Function SperreTisch(ByVal TiNu As Integer, ByVal Sperre As String) As String
        Dim Ergebnis As String = ""

        Ergebnis = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_LOCKTABLE|USER=" & PDABediener.Benutzer_ID.ToString & "|TABLE=" & TiNu.ToString & "|VALUE=" & Sperre & "|#")
        If Ergebnis = "COMFEHLER" Then
            SperreTisch = GlobalCommError
        Else
            EmpfangeneDatenAufteilen(Ergebnis)

            If Empfangsdaten.Fehlermeldung <> "" Then
                SperreTisch = Empfangsdaten.Fehlermeldung
            Else
                SperreTisch = "" 'erfolgreich
            End If
        End If
    End Function
    ''' <summary>
    ''' On success the article list is redimensioned, which clears every slot before the reply is
    ''' filled in. Slots not named in the reply stay empty.
    ''' </summary>
    Public Function Opentable(ByVal TiNu As Integer) As String

        Dim Ergebnis As String = ""
        Dim TischDaten() As String
        Dim ArtikelNummer As Integer
        Dim i As Integer
        Ergebnis = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_OPENTABLE|USER=" & PDABediener.Benutzer_ID.ToString & "|TABLE=" & TiNu.ToString & "|#")
        If Ergebnis = "COMFEHLER" Then
            Opentable = GlobalCommError
        Else
            EmpfangeneDatenAufteilen(Ergebnis)

            If Empfangsdaten.Fehlermeldung <> "" Then
                Opentable = Empfangsdaten.Fehlermeldung
            Else
                'erfolgreich

                ReDim TischArtikelListe(MaxArtikelAufTischEver)
                TischDaten = Empfangsdaten.DATA.Split(vbTab)
                MaxArtikelAufTischLoaded = 0
                ' Each record has 18 fields, and the first one is the target slot index. The
                ' stride is 18: the i += 17 plus the For step. Records whose slot lies outside the
                ' array are skipped while keeping the stride, so the records after them stay
                ' aligned.
                For i = 0 To TischDaten.Length - 18
                    ArtikelNummer = TischDaten(i)
                    If ArtikelNummer < 0 Or ArtikelNummer > UBound(TischArtikelListe) Then
                        i = i + 17
                        Continue For
                    End If
                    TischArtikelListe(ArtikelNummer).Artikelnummer = TischDaten(i + 1).Replace(vbTab, "")
                    TischArtikelListe(ArtikelNummer).Bezeichnung = TischDaten(i + 2).Replace(vbTab, "")
                    TischArtikelListe(ArtikelNummer).Zusatztext = TischDaten(i + 3).Replace(vbTab, "")
                    TischArtikelListe(ArtikelNummer).Preis = Double.Parse(TischDaten(i + 4).Replace(vbTab, ""))
                    TischArtikelListe(ArtikelNummer).Menge = Double.Parse(TischDaten(i + 5).Replace(vbTab, ""))
                    TischArtikelListe(ArtikelNummer).Artikelgruppe = TischDaten(i + 6).Replace(vbTab, "")
                    TischArtikelListe(ArtikelNummer).InterneID = Integer.Parse(TischDaten(i + 7).Replace(vbTab, ""))
                    TischArtikelListe(ArtikelNummer).InterneSubID = Integer.Parse(TischDaten(i + 8).Replace(vbTab, ""))
                    TischArtikelListe(ArtikelNummer).Speisenfolge = TischDaten(i + 9).Replace(vbTab, "")
                    TischArtikelListe(ArtikelNummer).Steuer = Double.Parse(TischDaten(i + 10).Replace(vbTab, ""))
                    TischArtikelListe(ArtikelNummer).Untertisch = Integer.Parse(TischDaten(i + 11).Replace(vbTab, ""))
                    TischArtikelListe(ArtikelNummer).MengeSchonGebucht = Double.Parse(TischDaten(i + 12).Replace(vbTab, ""))
                    TischArtikelListe(ArtikelNummer).Drucker1 = TischDaten(i + 13).Replace(vbTab, "")
                    TischArtikelListe(ArtikelNummer).Drucker2 = TischDaten(i + 14).Replace(vbTab, "")
                    TischArtikelListe(ArtikelNummer).IstNormalInfoartikel = Boolean.Parse(TischDaten(i + 15).Replace(vbTab, ""))
                    TischArtikelListe(ArtikelNummer).Modifyer = Boolean.Parse(TischDaten(i + 16).Replace(vbTab, ""))
                    TischArtikelListe(ArtikelNummer).Normalpreis = Double.Parse(TischDaten(i + 17).Replace(vbTab, ""))
                    ' This counts the records loaded, not the highest slot used.
                    MaxArtikelAufTischLoaded = MaxArtikelAufTischLoaded + 1
                    i = i + 17
                Next
                Opentable = "" 'erfolgreich
            End If
        End If
    End Function


    ''' <summary>
    ''' The function first optionally merges matching rows in TischArtikelListe, then serialises
    ''' every named row into one tab-separated DATA block and sends it. The merge changes the shared
    ''' list in place, so the caller's view of the table changes even if sending fails.
    ''' </summary>
    Public Function SendTable(ByVal TiNu As Integer) As String
        Dim Ergebnis As String = ""
        Dim BuchungsInhalt As String = ""
        Dim BuchungsInhaltTemporaer As String
        Dim ArtikelPos As Integer
        Dim j, x As Integer

        'hier aktuell: aufsummieren der Positionen
        If ArtikelKumuliertSenden = True Then
            ' Each non-empty row is compared with every later row up to MaxArtikelEintraege. Both
            ' MaxArtikelEintraege and MaxArtikelAufTischEver must be within the array's bounds.
            For ArtikelPos = 0 To MaxArtikelEintraege
                If TischArtikelListe(ArtikelPos).Artikelnummer <> "" Then
                    For j = ArtikelPos + 1 To MaxArtikelEintraege
                        If TischArtikelListe(ArtikelPos).Artikelnummer = TischArtikelListe(j).Artikelnummer And TischArtikelListe(ArtikelPos).Untertisch = TischArtikelListe(j).Untertisch And TischArtikelListe(ArtikelPos).Preis = TischArtikelListe(j).Preis And TischArtikelListe(ArtikelPos).Bezeichnung = TischArtikelListe(j).Bezeichnung And TischArtikelListe(ArtikelPos).Steuer = TischArtikelListe(j).Steuer And TischArtikelListe(ArtikelPos).Zusatztext = TischArtikelListe(j).Zusatztext And TischArtikelListe(ArtikelPos).Speisenfolge = TischArtikelListe(j).Speisenfolge Then
                            ' Rows merge only when both are non-modifiers, both have InterneSubID
                            ' -1, the earlier row still has an unbooked quantity, and the later
                            ' row is completely unbooked. For example, slot 3 has quantity 1 with
                            ' 0 booked and slot 7 is the same item with quantity 2 and 0 booked.
                            ' Slot 3 becomes 3 and slot 7 is cleared.
                            If TischArtikelListe(ArtikelPos).Modifyer = False And TischArtikelListe(j).Modifyer = False And TischArtikelListe(j).InterneSubID = -1 And TischArtikelListe(ArtikelPos).InterneSubID = -1 And TischArtikelListe(ArtikelPos).MengeSchonGebucht <> TischArtikelListe(ArtikelPos).Menge And TischArtikelListe(j).MengeSchonGebucht = 0 Then
                                TischArtikelListe(ArtikelPos).Menge = TischArtikelListe(ArtikelPos).Menge + TischArtikelListe(j).Menge
                                ' Clearing row j empties its Artikelnummer and Bezeichnung. It
                                ' then matches no later row, and the serialising loop below skips
                                ' it.
                                LoescheZeile(j)
                            End If
                        End If
                    Next
                End If
            Next
        End If

        BuchungsInhalt = ""
        BuchungsInhaltTemporaer = ""

        'beim Übertragen Artikel als Zeile zusammenstellen
        For x = 1 To MaxArtikelAufTischEver
            If TischArtikelListe(x).Bezeichnung <> "" Then
                BuchungsInhaltTemporaer = x.ToString & vbTab & TischArtikelListe(x).Artikelnummer & vbTab & TischArtikelListe(x).Bezeichnung & vbTab & TischArtikelListe(x).Zusatztext & vbTab & TischArtikelListe(x).Preis.ToString & vbTab & TischArtikelListe(x).Menge.ToString & vbTab & TischArtikelListe(x).Artikelgruppe & vbTab & TischArtikelListe(x).InterneID.ToString & vbTab & TischArtikelListe(x).InterneSubID.ToString & vbTab & TischArtikelListe(x).Speisenfolge & vbTab & TischArtikelListe(x).Steuer.ToString & vbTab & TischArtikelListe(x).Untertisch.ToString & vbTab & TischArtikelListe(x).MengeSchonGebucht.ToString & vbTab & TischArtikelListe(x).Drucker1 & vbTab & TischArtikelListe(x).Drucker2 & vbTab & TischArtikelListe(x).IstNormalInfoartikel.ToString & vbTab & TischArtikelListe(x).Modifyer.ToString & vbTab & TischArtikelListe(x).Normalpreis.ToString & vbTab & TischArtikelListe(x).HandschriftlichBildName & vbTab
                BuchungsInhalt = BuchungsInhalt & BuchungsInhaltTemporaer
            End If
        Next

        'Artikelliste verschicken
        Ergebnis = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_SENDTABLE|USER=" & PDABediener.Benutzer_ID.ToString & "|TABLE=" & TiNu.ToString & "|DATA=" & BuchungsInhalt & "|#")

        If Ergebnis = "COMFEHLER" Then
            SendTable = GlobalCommError
        Else
            EmpfangeneDatenAufteilen(Ergebnis)

            If Empfangsdaten.Fehlermeldung <> "" Then
                SendTable = Empfangsdaten.Fehlermeldung
            Else
                SendTable = "" 'erfolgreich
            End If

        End If
    End Function

    ''' <summary>
    ''' The row is cleared in place at index kk and no rows are shifted. It empties Artikelnummer
    ''' and Bezeichnung, which are the fields SendTable checks. Fields not listed here, such as
    ''' InterneID or Artikelgruppe, keep their values.
    ''' </summary>
    Public Sub LoescheZeile(ByVal kk As Integer)
        ' alle Werte löschen
        TischArtikelListe(kk).Artikelnummer = ""
        TischArtikelListe(kk).InterneSubID = 0
        TischArtikelListe(kk).Menge = 0
        TischArtikelListe(kk).MengeSchonGebucht = 0
        TischArtikelListe(kk).Modifyer = False
        TischArtikelListe(kk).NormalBezeichnung = ""
        TischArtikelListe(kk).Normalpreis = 0
        TischArtikelListe(kk).Einkaufspreis = 0
        TischArtikelListe(kk).Normalsteuer = 0
        TischArtikelListe(kk).Preis = 0
        TischArtikelListe(kk).Speisenfolge = ""
        TischArtikelListe(kk).Steuer = 0
        TischArtikelListe(kk).Untertisch = 0
        TischArtikelListe(kk).Zusatztext = ""
        TischArtikelListe(kk).Bezeichnung = ""
        TischArtikelListe(kk).BenutzerID = ""
        TischArtikelListe(kk).AngezeigtTemp = False
    End Sub

    ''' <summary>
    ''' Each element has eight fields: left, top, width, height, table number, colour, text colour,
    ''' background image text. Elements are placed one after another from index 1, because the reply
    ''' carries no index. The redimension clears the old plan, so elements not filled keep Aktiv at
    ''' False.
    ''' </summary>
    Public Function LoadTischplan(ByVal Plan As Integer) As String
        'Alle Tischplan-Informationen laden
        Dim Ergebnis As String = ""
        Dim TischPlanDaten() As String
        Dim TischNummer As Integer
        Dim i As Integer

        Ergebnis = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_LOADTABLEPLAN|USER=" & PDABediener.Benutzer_ID.ToString & "|VALUE=" & Plan.ToString() & "|#")
        If Ergebnis = "COMFEHLER" Then
            LoadTischplan = GlobalCommError
        Else
            EmpfangeneDatenAufteilen(Ergebnis)

            If Empfangsdaten.Fehlermeldung <> "" Then
                LoadTischplan = Empfangsdaten.Fehlermeldung
            Else
                'erfolgreich
                ReDim TischplanElemente(200)
                TischPlanDaten = Empfangsdaten.DATA.Split(vbTab)
                TischNummer = 0
                MaxArtikelAufTischLoaded = 0
                ' The stride is eight. Once 200 elements are filled, any further elements are
                ' ignored.
                For i = 0 To TischPlanDaten.Length - 8
                    TischNummer = TischNummer + 1
                    If TischNummer > UBound(TischplanElemente) Then Exit For
                    TischplanElemente(TischNummer).links = Integer.Parse(TischPlanDaten(i).Replace(vbTab, ""))
                    TischplanElemente(TischNummer).oben = Integer.Parse(TischPlanDaten(i + 1).Replace(vbTab, ""))
                    TischplanElemente(TischNummer).breite = Integer.Parse(TischPlanDaten(i + 2).Replace(vbTab, ""))
                    TischplanElemente(TischNummer).hoehe = Integer.Parse(TischPlanDaten(i + 3).Replace(vbTab, ""))
                    TischplanElemente(TischNummer).Tischnummer = Integer.Parse(TischPlanDaten(i + 4).Replace(vbTab, ""))
                    ' The text is converted implicitly to Integer and read as a 32-bit ARGB value.
                    ' A non-numeric value throws.
                    TischplanElemente(TischNummer).Color = Color.FromArgb(TischPlanDaten(i + 5).Replace(vbTab, ""))
                    TischplanElemente(TischNummer).TextColor = Color.FromArgb(TischPlanDaten(i + 6).Replace(vbTab, ""))
                    TischplanElemente(TischNummer).BackgroundImageBeschreibung = TischPlanDaten(i + 7).Replace(vbTab, "")
                    TischplanElemente(TischNummer).Aktiv = True
                    i = i + 7
                Next
                LoadTischplan = "" 'erfolgreich
            End If
        End If
    End Function
    ''' <summary>
    ''' Levels arrive as pairs of name and link key. They are placed one after another from index 1,
    ''' up to the upper bound of 201.
    ''' </summary>
    Public Function LoadTouchEbenenTCP() As String
        'Alle TouchEbeneninfo laden
        Dim Ergebnis As String = ""
        Dim TouchTastenDaten() As String
        Dim TischNummer As Integer
        Dim i As Integer

        Ergebnis = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_GETTOUCHEBENEN|USER=" & PDABediener.Benutzer_ID.ToString & "|#")
        If Ergebnis = "COMFEHLER" Then
            LoadTouchEbenenTCP = GlobalCommError
        Else
            'erfolgreich
            EmpfangeneDatenAufteilen(Ergebnis)

            If Empfangsdaten.Fehlermeldung <> "" Then
                LoadTouchEbenenTCP = Empfangsdaten.Fehlermeldung
            Else
                'erfolgreich
                ReDim PDAEbenen(201)
                TouchTastenDaten = Empfangsdaten.DATA.Split(vbTab)
                TischNummer = 0
                ' The stride is two. For example, two pairs plus a trailing tab give 5 elements,
                ' so i runs from 0 to 3 and handles i=0 and i=2.
                For i = 0 To TouchTastenDaten.Length - 2
                    TischNummer = TischNummer + 1
                    If TischNummer > UBound(PDAEbenen) Then Exit For
                    PDAEbenen(TischNummer).EbeneName = TouchTastenDaten(i).Replace(vbTab, "")
                    PDAEbenen(TischNummer).LinkTaste = Integer.Parse(TouchTastenDaten(i + 1).Replace(vbTab, ""))
                    i = i + 1
                Next
                ' For each link key from 1 to 4, the index of the last level that carries it is
                ' stored. A later level with the same key overwrites an earlier one. Keys that
                ' never appear stay 0 after the redimension, and link values other than 1 to 4 are
                ' ignored.
                ReDim MenueEbenen(4)
                For i = 1 To 200
                    Select Case PDAEbenen(i).LinkTaste
                        Case 1
                            MenueEbenen(1) = i
                        Case 2
                            MenueEbenen(2) = i
                        Case 3
                            MenueEbenen(3) = i
                        Case 4
                            MenueEbenen(4) = i
                    End Select
                Next
                LoadTouchEbenenTCP = "" 'erfolgreich
            End If
        End If
    End Function
    ''' <summary>
    ''' Each button has ten fields, and the first is its slot index, from 0 to 3601. The redimension
    ''' clears every previous button, and slots outside the range are skipped while keeping the
    ''' ten-field stride.
    ''' </summary>
    Public Function LoadTouchTastenTCP() As String
        'Touch-Tasten laden
        Dim Ergebnis As String = ""
        Dim TouchTastenDaten() As String
        Dim TischNummer As Integer
        Dim i As Integer

        Ergebnis = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_GETTOUCHBUTTONS|USER=" & PDABediener.Benutzer_ID.ToString & "|#")
        If Ergebnis = "COMFEHLER" Then
            LoadTouchTastenTCP = GlobalCommError
        Else
            EmpfangeneDatenAufteilen(Ergebnis)

            If Empfangsdaten.Fehlermeldung <> "" Then
                LoadTouchTastenTCP = Empfangsdaten.Fehlermeldung
            Else
                'erfolgreich
                ReDim PDAFlexXTasten(3601)
                TouchTastenDaten = Empfangsdaten.DATA.Split(vbTab)
                TischNummer = 0
                For i = 0 To TouchTastenDaten.Length - 10
                    TischNummer = Integer.Parse(TouchTastenDaten(i).Replace(vbTab, ""))
                    If TischNummer < 0 Or TischNummer > UBound(PDAFlexXTasten) Then
                        i = i + 9
                        Continue For
                    End If
                    PDAFlexXTasten(TischNummer).Tastenbeschriftung = TouchTastenDaten(i + 1).Replace(vbTab, "")
                    PDAFlexXTasten(TischNummer).Artikelnummer = TouchTastenDaten(i + 2).Replace(vbTab, "")
                    PDAFlexXTasten(TischNummer).Funktionsart = Integer.Parse(TouchTastenDaten(i + 3).Replace(vbTab, ""))
                    PDAFlexXTasten(TischNummer).Funktionsunterart = TouchTastenDaten(i + 4).Replace(vbTab, "")
                    PDAFlexXTasten(TischNummer).nurManager = Boolean.Parse(TouchTastenDaten(i + 5).Replace(vbTab, ""))
                    PDAFlexXTasten(TischNummer).DoppeltGrosseTasten = Boolean.Parse(TouchTastenDaten(i + 6).Replace(vbTab, ""))
                    ' The target level is shifted up by one, so a received 0 becomes 1. That
                    ' matches PDAEbenen, which is filled starting at index 1.
                    PDAFlexXTasten(TischNummer).Zielebene = Integer.Parse(TouchTastenDaten(i + 7).Replace(vbTab, "")) + 1
                    PDAFlexXTasten(TischNummer).Menge = Double.Parse(TouchTastenDaten(i + 8).Replace(vbTab, ""))
                    ' A quantity of 0 is replaced with 1, so a button without a quantity books one
                    ' unit.
                    If PDAFlexXTasten(TischNummer).Menge = 0 Then PDAFlexXTasten(TischNummer).Menge = 1
                    PDAFlexXTasten(TischNummer).Farbe = Color.FromArgb(TouchTastenDaten(i + 9).Replace(vbTab, ""))
                    i = i + 9
                Next
                LoadTouchTastenTCP = "" 'erfolgreich
            End If
        End If
    End Function
    ''' <summary>
    ''' Each article has 28 fields and is placed one after another from index 1. VALUE gives the
    ''' expected count and is converted implicitly to Integer, so a non-numeric VALUE throws.
    ''' </summary>
    Public Function LoadArtikelTCP() As String
        'Alles laden
        Dim Ergebnis As String = ""
        Dim ArtikelDaten() As String
        Dim ArtikelPos As Integer
        Dim i As Integer
        Ergebnis = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_GETITEMLIST|USER=" & PDABediener.Benutzer_ID.ToString & "|#")
        If Ergebnis = "COMFEHLER" Then
            LoadArtikelTCP = GlobalCommError
        Else
            EmpfangeneDatenAufteilen(Ergebnis)

            If Empfangsdaten.Fehlermeldung <> "" Then
                LoadArtikelTCP = Empfangsdaten.Fehlermeldung
            Else
                'erfolgreich
                MaxArtikelAnzahlLoaded = Empfangsdaten.VALUE
                ArtikelDaten = Empfangsdaten.DATA.Split(vbTab)
                ' The count is capped at what the data can hold. For example, VALUE "500" with 280
                ' elements gives 280 \ 28 = 10, and a negative count is replaced the same way.
                If MaxArtikelAnzahlLoaded < 0 Or MaxArtikelAnzahlLoaded > ArtikelDaten.Length \ 28 Then MaxArtikelAnzahlLoaded = ArtikelDaten.Length \ 28
                ' The extra slot allows for the 1-based filling. The check inside the loop stops
                ' once the upper bound is passed.
                ReDim Artikelliste(MaxArtikelAnzahlLoaded + 1)
                ArtikelPos = 1
                For i = 0 To ArtikelDaten.Length - 28
                    If ArtikelPos > UBound(Artikelliste) Then Exit For
                    Artikelliste(ArtikelPos).Artikelnummer = ArtikelDaten(i).Replace(vbTab, "")
                    Artikelliste(ArtikelPos).Artikelbezeichnung = ArtikelDaten(i + 1).Replace(vbTab, "")
                    Artikelliste(ArtikelPos).Artikelgruppe = ArtikelDaten(i + 2).Replace(vbTab, "")
                    Artikelliste(ArtikelPos).Speisenfolge = ArtikelDaten(i + 3).Replace(vbTab, "")
                    Artikelliste(ArtikelPos).Zusatztext = ArtikelDaten(i + 4).Replace(vbTab, "")
                    Artikelliste(ArtikelPos).Preis1 = Double.Parse(ArtikelDaten(i + 5).Replace(vbTab, ""))
                    Artikelliste(ArtikelPos).Preis2 = Double.Parse(ArtikelDaten(i + 6).Replace(vbTab, ""))
                    Artikelliste(ArtikelPos).Preis3 = Double.Parse(ArtikelDaten(i + 7).Replace(vbTab, ""))
                    Artikelliste(ArtikelPos).Preis4 = Double.Parse(ArtikelDaten(i + 8).Replace(vbTab, ""))
                    Artikelliste(ArtikelPos).Preis5 = Double.Parse(ArtikelDaten(i + 9).Replace(vbTab, ""))
                    Artikelliste(ArtikelPos).Preis6 = Double.Parse(ArtikelDaten(i + 10).Replace(vbTab, ""))
                    Artikelliste(ArtikelPos).Steuer1 = Double.Parse(ArtikelDaten(i + 11).Replace(vbTab, ""))
                    Artikelliste(ArtikelPos).Steuer2 = Double.Parse(ArtikelDaten(i + 12).Replace(vbTab, ""))
                    Artikelliste(ArtikelPos).Steuer3 = Double.Parse(ArtikelDaten(i + 13).Replace(vbTab, ""))
                    Artikelliste(ArtikelPos).Steuer4 = Double.Parse(ArtikelDaten(i + 14).Replace(vbTab, ""))
                    Artikelliste(ArtikelPos).Steuer5 = Double.Parse(ArtikelDaten(i + 15).Replace(vbTab, ""))
                    Artikelliste(ArtikelPos).Steuer6 = Double.Parse(ArtikelDaten(i + 16).Replace(vbTab, ""))
                    Artikelliste(ArtikelPos).VariablerVerkaufspreis = Boolean.Parse(ArtikelDaten(i + 17).Replace(vbTab, ""))
                    Artikelliste(ArtikelPos).Gutschein = Boolean.Parse(ArtikelDaten(i + 18).Replace(vbTab, ""))
                    Artikelliste(ArtikelPos).Modifikator = Boolean.Parse(ArtikelDaten(i + 19).Replace(vbTab, ""))
                    Artikelliste(ArtikelPos).AllergeneInfo = ArtikelDaten(i + 20).Replace(vbTab, "")
                    Artikelliste(ArtikelPos).Folgeartikel = ArtikelDaten(i + 21).Replace(vbTab, "")
                    Artikelliste(ArtikelPos).FolgeartikelOpt = ArtikelDaten(i + 22).Replace(vbTab, "")
                    Artikelliste(ArtikelPos).NurFolgeArtikel = Boolean.Parse(ArtikelDaten(i + 23).Replace(vbTab, ""))
                    Artikelliste(ArtikelPos).Bondrucker1 = ArtikelDaten(i + 24).Replace(vbTab, "")
                    Artikelliste(ArtikelPos).Bondrucker2 = ArtikelDaten(i + 25).Replace(vbTab, "")
                    Artikelliste(ArtikelPos).LagerstandAufTaste = Boolean.Parse(ArtikelDaten(i + 26).Replace(vbTab, ""))
                    Artikelliste(ArtikelPos).EAN = ArtikelDaten(i + 27).Replace(vbTab, "")
                    ArtikelPos = ArtikelPos + 1
                    i = i + 27
                Next
                LoadArtikelTCP = "" 'erfolgreich
            End If
        End If
    End Function
    ''' <summary>
    ''' Each price level has nine fields, and the first is its index, from 0 to
    ''' MaxPreisebenenAnzahl. Out-of-range indexes are skipped while keeping the nine-field stride,
    ''' and Nummer repeats the index.
    ''' </summary>
    Public Function LoadPreisebenenTCP() As String
        'Alle Preisebeneninfo laden
        Dim Ergebnis As String = ""
        Dim PreisebeneDaten() As String
        Dim PreisebenenNummer As Integer
        Dim i As Integer
        Ergebnis = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_GETPREISEBENEN|USER=" & PDABediener.Benutzer_ID.ToString & "|#")
        If Ergebnis = "COMFEHLER" Then
            LoadPreisebenenTCP = GlobalCommError
        Else
            'erfolgreich
            EmpfangeneDatenAufteilen(Ergebnis)

            If Empfangsdaten.Fehlermeldung <> "" Then
                LoadPreisebenenTCP = Empfangsdaten.Fehlermeldung
            Else
                ReDim Preisebenen(MaxPreisebenenAnzahl)
                PreisebeneDaten = Empfangsdaten.DATA.Split(vbTab)
                PreisebenenNummer = 0
                For i = 0 To PreisebeneDaten.Length - 9
                    PreisebenenNummer = Integer.Parse(PreisebeneDaten(i).Replace(vbTab, ""))
                    If PreisebenenNummer < 0 Or PreisebenenNummer > UBound(Preisebenen) Then
                        i = i + 8
                        Continue For
                    End If
                    Preisebenen(PreisebenenNummer).Nummer = PreisebenenNummer
                    Preisebenen(PreisebenenNummer).Bezeichnung = PreisebeneDaten(i + 1).Replace(vbTab, "")
                    Preisebenen(PreisebenenNummer).Berechnung = Integer.Parse(PreisebeneDaten(i + 2).Replace(vbTab, ""))
                    Preisebenen(PreisebenenNummer).Prozentabzug = Double.Parse(PreisebeneDaten(i + 3).Replace(vbTab, ""))
                    Preisebenen(PreisebenenNummer).Prefix = PreisebeneDaten(i + 4).Replace(vbTab, "")
                    Preisebenen(PreisebenenNummer).Suffix = PreisebeneDaten(i + 5).Replace(vbTab, "")
                    Preisebenen(PreisebenenNummer).Berechtigung = Integer.Parse(PreisebeneDaten(i + 6).Replace(vbTab, ""))
                    Preisebenen(PreisebenenNummer).Gueltigkeit = Integer.Parse(PreisebeneDaten(i + 7).Replace(vbTab, ""))
                    Preisebenen(PreisebenenNummer).Artikelgruppe = Integer.Parse(PreisebeneDaten(i + 8).Replace(vbTab, ""))
                    i = i + 8
                Next
                LoadPreisebenenTCP = "" 'erfolgreich
            End If
        End If
    End Function
    ''' <summary>
    ''' Unlike the other wrappers, this returns "1" on success and "0" when VALUE reports no rooms.
    ''' It still returns error text on failure, so callers must tell these three cases apart.
    ''' </summary>
    Public Function GetRooms() As String
        'Alle Zimmer laden
        Dim Ergebnis As String = ""
        Dim ZimmerDaten() As String
        Dim ZimmerNummer As Integer
        Dim i As Integer
        Ergebnis = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_GETROOMS|USER=" & PDABediener.Benutzer_ID.ToString & "|#")
        If Ergebnis = "COMFEHLER" Then
            GetRooms = GlobalCommError
        Else
            EmpfangeneDatenAufteilen(Ergebnis)

            If Empfangsdaten.Fehlermeldung <> "" Then
                GetRooms = Empfangsdaten.Fehlermeldung
            Else
                'erfolgreich
                ReDim Zimmer(1000)
                ' The room array has already been cleared at this point, so "0" leaves it empty.
                If Empfangsdaten.VALUE = "0" Then Return "0"
                ZimmerDaten = Empfangsdaten.DATA.Split(vbTab)
                ZimmerNummer = 1
                For i = 0 To ZimmerDaten.Length - 3
                    If ZimmerNummer > UBound(Zimmer) Then Exit For
                    Zimmer(ZimmerNummer).Buchungsnummer = ZimmerDaten(i).Replace(vbTab, "")
                    Zimmer(ZimmerNummer).Gastname = ZimmerDaten(i + 1).Replace(vbTab, "")
                    Zimmer(ZimmerNummer).Zimmernummer = ZimmerDaten(i + 2).Replace(vbTab, "")
                    ' Each room has three fields. The slot only advances when the booking number
                    ' is not empty, so a record without one is overwritten by the next record.
                    If Zimmer(ZimmerNummer).Buchungsnummer <> "" Then ZimmerNummer = ZimmerNummer + 1
                    i = i + 2
                Next
                GetRooms = "1" 'erfolgreich
            End If
        End If
    End Function

    ''' <summary>
    ''' Each payment type has six fields, and the first is its index, from 0 to
    ''' MaxZahlungsartenAnzahl. Out-of-range indexes are skipped while keeping the six-field stride.
    ''' </summary>
    Public Function LoadZahlartenTCP() As String
        'Alle Zahlarteninfo laden
        Dim Ergebnis As String = ""
        Dim ZahlartenDaten() As String
        Dim ZahlartenNummer As Integer
        Dim i As Integer

        Ergebnis = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_GETZAHLARTEN|USER=" & PDABediener.Benutzer_ID.ToString & "|#")
        If Ergebnis = "COMFEHLER" Then
            LoadZahlartenTCP = GlobalCommError
        Else
            'erfolgreich
            EmpfangeneDatenAufteilen(Ergebnis)

            If Empfangsdaten.Fehlermeldung <> "" Then
                LoadZahlartenTCP = Empfangsdaten.Fehlermeldung
            Else
                ReDim Zahlungsarten(MaxZahlungsartenAnzahl)
                ZahlartenDaten = Empfangsdaten.DATA.Split(vbTab)
                ZahlartenNummer = 0
                For i = 0 To ZahlartenDaten.Length - 6
                    ZahlartenNummer = Integer.Parse(ZahlartenDaten(i).Replace(vbTab, ""))
                    If ZahlartenNummer < 0 Or ZahlartenNummer > UBound(Zahlungsarten) Then
                        i = i + 5
                        Continue For
                    End If
                    Zahlungsarten(ZahlartenNummer).Nummer = ZahlartenNummer
                    Zahlungsarten(ZahlartenNummer).Bezeichnung = ZahlartenDaten(i + 1).Replace(vbTab, "")
                    Zahlungsarten(ZahlartenNummer).Prefix = ZahlartenDaten(i + 2).Replace(vbTab, "")
                    Zahlungsarten(ZahlartenNummer).aufZimmer = Boolean.Parse(ZahlartenDaten(i + 3).Replace(vbTab, ""))
                    Zahlungsarten(ZahlartenNummer).variableProzente = Boolean.Parse(ZahlartenDaten(i + 4).Replace(vbTab, ""))
                    Zahlungsarten(ZahlartenNummer).Zahlungsterminal = ZahlartenDaten(i + 5).Replace(vbTab, "")
                    i = i + 5
                Next
                LoadZahlartenTCP = "" 'erfolgreich
            End If
        End If
    End Function

    ''' <summary>
    ''' The result is "" when loading works, the error text on failure, or the version message when
    ''' the revision differs. Settings arrive as name and value pairs.
    ''' </summary>
    Public Function LadeSettingsTCP() As String
        'Settings laden
        Dim Ergebnis As String = ""
        Dim SettingsDaten() As String
        Dim Variable As String
        Dim Wert As String
        Dim i As Integer
        Dim CMDString As String = ""
        ' When BatterieStand equals 101, VALUE becomes "TABLETDEMO" instead of "TABLET".
        If BatterieStand = 101 Then CMDString = "DEMO"
        LadeSettingsTCP = ""

        ' DeviceHardwareID travels in the DATA field of the request.
        Ergebnis = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_LOADSETTINGS|VALUE=TABLET" & CMDString & "|USER=" & PDABediener.Benutzer_ID.ToString & "|DATA=" & DeviceHardwareID & "|#")
        If Ergebnis = "COMFEHLER" Then
            LadeSettingsTCP = GlobalCommError
        Else
            'erfolgreich
            EmpfangeneDatenAufteilen(Ergebnis)

            If Empfangsdaten.Fehlermeldung <> "" Then
                LadeSettingsTCP = Empfangsdaten.Fehlermeldung
            Else
                SettingsDaten = Empfangsdaten.DATA.Split(vbTab)
                Variable = ""
                Wert = ""

                'Standards aufsetzen, falls die Einstellung nicht empfangen werden konnte:
                Tischplanname(1) = "Tischplan 1"
                Tischplanname(2) = "Tischplan 2"
                Tischplanname(3) = "Tischplan 3"
                Tischplanname(4) = "Tischplan 4"

                ' The stride is two. Unknown names are ignored, and a name that appears twice
                ' takes its last value.
                For i = 0 To SettingsDaten.Length - 2
                    Variable = Trim(SettingsDaten(i).Replace(vbTab, ""))
                    Wert = Trim(SettingsDaten(i + 1).Replace(vbTab, ""))
                    Select Case Variable
                        Case "KasseRevisionsnummer"
                            ' A revision other than "004" shows a message and sets the return
                            ' text. The loop still continues, so the settings that follow are
                            ' still applied.
                            If "004" <> Wert Then
                                System.Windows.Forms.MessageBox.Show("Unterschiedliche Programmversionen auf Kasse und PDA nicht erlaubt. Bitte führen Sie ein Update durch!" & vbCrLf & "Kasse: " & Wert & vbCrLf & "PDA: " & "004", "Versionsdifferenz", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation, System.Windows.Forms.MessageBoxDefaultButton.Button1)
                                LadeSettingsTCP = "Unterschiedliche Programmversionen auf Kasse und PDA nicht erlaubt. Bitte führen Sie ein Update durch!" & vbCrLf & "Kasse: " & Wert & vbCrLf & "PDA: " & "004"
                            End If

                        Case "KasseVollversion"
                            ' Only the exact text "False" clears the flag. Any other value sets
                            ' it.
                            If Wert = "False" Then
                                TabletLizenzAufKasseVollversion = False
                            Else
                                TabletLizenzAufKasseVollversion = True
                            End If

                            ' A locally stored license code of a certain shape can only set the
                            ' flag to True. The resolution check after it runs last and always
                            ' wins.
                            If Left(My.Settings.Lizenzcode, 2) = "72" Then
                                If Mid(My.Settings.Lizenzcode, 9, 1) = "7" Then
                                    If UCase(Mid(My.Settings.Lizenzcode, 11, 1)) = "Z" Then
                                        If Mid(My.Settings.Lizenzcode, 13, 1) = "7" Then
                                            TabletLizenzAufKasseVollversion = True
                                        End If
                                    End If
                                End If
                            End If
                            If Bildschirmaufloesungfalsch = True Then TabletLizenzAufKasseVollversion = False

                        Case "MobileDeviceLizensiert"
                            ' NichtZugelassen is reset each time this key arrives. Demomodus is
                            ' only ever set to True here, never cleared.
                            NichtZugelassen = False 'wird sowieso immer gesetzt
                            If Wert = "False" Then
                                ''Es darf nicht starten und soll einen Fehler anzeigen
                                System.Windows.Forms.MessageBox.Show("Das Gerät befindet sich nicht in der Liste der zugelassenen Geräte. Ein Betrieb ist nicht möglich." & vbCrLf & vbCrLf & "Geben Sie im FlexX PDA-Sync Ihre Hardware-ID ein!", "Nicht zugelassen", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, System.Windows.Forms.MessageBoxDefaultButton.Button1)
                                Demomodus = True
                                NichtZugelassen = True
                            End If

                        Case "TischplanName1"
                            Tischplanname(1) = Wert

                        Case "TischplanName2"
                            Tischplanname(2) = Wert

                        Case "TischplanName3"
                            Tischplanname(3) = Wert

                        Case "TischplanName4"
                            Tischplanname(4) = Wert

                        Case "SplittTouchEbene"
                            ' Wert is converted implicitly to the type of each global. Text that
                            ' cannot be converted throws out of this function, and the pairs after
                            ' it are not processed.
                            SplittTouchEbene = Wert

                        Case "ZeigeFertig"
                            ZeigeFertig = Wert

                        Case "ArtikelKumuliertSenden"
                            ArtikelKumuliertSenden = Wert

                    End Select
                    i = i + 1
                Next
            End If
        End If
    End Function
    ''' <summary>
    ''' Each entry has six fields and is placed one after another from index 1, with a limit of
    ''' 1000. ReserveID is parsed as a Long. The redimension clears the previous list.
    ''' </summary>
    Public Function GetFernDisplayTCP(ByVal TN As Integer) As String
        'Ferndisplay laden
        Dim Ergebnis As String = ""
        Dim FerndisplayDaten() As String
        Dim FerndisplayNummer As Integer
        Dim i As Integer
        Ergebnis = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_GETFERNDISPLAY|USER=" & PDABediener.Benutzer_ID.ToString & "|TABLE=" & TN.ToString & "|#")
        If Ergebnis = "COMFEHLER" Then
            GetFernDisplayTCP = GlobalCommError
        Else
            EmpfangeneDatenAufteilen(Ergebnis)

            If Empfangsdaten.Fehlermeldung <> "" Then
                GetFernDisplayTCP = Empfangsdaten.Fehlermeldung
            Else
                'erfolgreich
                ReDim Ferndisplay(1000)
                FerndisplayDaten = Empfangsdaten.DATA.Split(vbTab)
                FerndisplayNummer = 1
                For i = 0 To FerndisplayDaten.Length - 6
                    If FerndisplayNummer > UBound(Ferndisplay) Then Exit For
                    Ferndisplay(FerndisplayNummer).Buchungsnummer = FerndisplayDaten(i).Replace(vbTab, "")
                    Ferndisplay(FerndisplayNummer).PLU = FerndisplayDaten(i + 1).Replace(vbTab, "")
                    Ferndisplay(FerndisplayNummer).Bezeichnung = FerndisplayDaten(i + 2).Replace(vbTab, "")
                    Ferndisplay(FerndisplayNummer).FerndisplayKennung = FerndisplayDaten(i + 3).Replace(vbTab, "")
                    Ferndisplay(FerndisplayNummer).Abruf = Boolean.Parse(FerndisplayDaten(i + 4).Replace(vbTab, ""))
                    Ferndisplay(FerndisplayNummer).ReserveID = Long.Parse(FerndisplayDaten(i + 5).Replace(vbTab, ""))
                    FerndisplayNummer = FerndisplayNummer + 1
                    i = i + 5
                Next
                GetFernDisplayTCP = "" 'erfolgreich
            End If
        End If
    End Function
    ''' <summary>
    ''' Entries are sent until the first one without a booking number or description, which relies
    ''' on the contiguous filling done by GetFernDisplayTCP. The array needs at least 1000 entries.
    ''' For example, the payload looks like "17" &amp; vbTab &amp; "True" &amp; vbTab.
    ''' </summary>
    Public Function SendFerndisplayTCP() As String
        Dim Ergebnis As String = ""
        Dim FerndisplayInhalt As String = ""
        Dim x As Integer


        For x = 1 To 1000
            If Ferndisplay(x).Buchungsnummer <> "" And Ferndisplay(x).Bezeichnung <> "" Then
                FerndisplayInhalt = FerndisplayInhalt & Ferndisplay(x).ReserveID.ToString & vbTab & Ferndisplay(x).Abruf.ToString & vbTab
            Else
                Exit For
            End If
        Next

        'Ferndisplay verschicken
        Ergebnis = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_SENDFERNDISPLAY|USER=" & PDABediener.Benutzer_ID.ToString & "|DATA=" & FerndisplayInhalt & "|#")
        If Ergebnis = "COMFEHLER" Then
            SendFerndisplayTCP = GlobalCommError
        Else
            EmpfangeneDatenAufteilen(Ergebnis)

            If Empfangsdaten.Fehlermeldung <> "" Then
                SendFerndisplayTCP = Empfangsdaten.Fehlermeldung
            Else
                SendFerndisplayTCP = "" 'erfolgreich
            End If
        End If
    End Function

    ''' <summary>
    ''' The result is "" or the error text.
    ''' </summary>
    Public Function TischUmsetzen(ByVal Quelltisch As Integer, ByVal Zieltisch As Integer) As String
        Dim Ergebnis As String = ""

        Ergebnis = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_SWITCHTABLE|USER=" & PDABediener.Benutzer_ID.ToString & "|TABLE=" & Quelltisch.ToString & "|DESTTABLE=" & Zieltisch.ToString & "|#")
        'Umsetzen kann das ganze Team. Und wo ein Kellner nur einen Tisch sperren dürfte, kann er beim Umsetzen auf einen anderen Tisch gehen.
        If Ergebnis = "COMFEHLER" Then
            TischUmsetzen = GlobalCommError
        Else
            EmpfangeneDatenAufteilen(Ergebnis)

            If Empfangsdaten.Fehlermeldung <> "" Then
                TischUmsetzen = Empfangsdaten.Fehlermeldung
            Else
                TischUmsetzen = "" 'erfolgreich
            End If
        End If
    End Function

    ''' <summary>
    ''' The whole source image is scaled into a breite by hoehe bitmap, not cropped, and the aspect
    ''' ratio is not kept. For example, 200x100 drawn into 50x50 squashes the width. The temporary
    ''' copy is disposed, img is left to the caller, and the caller owns the returned bitmap.
    ''' </summary>
    Public Function GetRessourceInThisSize(ByVal img As Image, ByVal breite As Integer, ByVal hoehe As Integer) As Image
        Dim NewImg As New Bitmap(img)


        Dim CutImg As New Bitmap(breite, hoehe)
        Dim Source As New Rectangle(0, 0, NewImg.Width, NewImg.Height)
        Dim Dest As New Rectangle(0, 0, breite, hoehe)

        Dim Graph As Graphics = Graphics.FromImage(CutImg)
        Graph.DrawImage(NewImg, Dest, Source, GraphicsUnit.Pixel)
        Graph.Dispose()
        NewImg.Dispose()

        Return CutImg
    End Function

    ''' <summary>
    ''' This first writes the value directly, which fails silently without the right permissions,
    ''' and then reads it back. If the value is still 0 or missing, reg.exe is started elevated
    ''' through "runas", which can show an elevation prompt. The function does not wait for reg.exe
    ''' before changing the power settings.
    ''' </summary>
    Public Sub PruefeLoginScreen()
        Try
            'wenn noch nicht gemacht, den LoginScreen abschalten
            Microsoft.Win32.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Policies\Microsoft\Windows\Personalization", "NoLockScreen", 1)
        Catch ex As Exception
        End Try

        Try
            'Damit man bei Touchinteraktionen nicht immer vom Desktop weggeleitet wird.... aus irgendeinem Grund wird die gestrichen, wenn eine Touchbedienung aktiviert wird bzw. war.
            Dim Ergebnis = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Policies\Microsoft\Windows\Personalization", "NoLockScreen", Nothing)
            ' Concatenating with "" turns a missing value, Nothing, into "", so a missing value is
            ' handled the same as "0".
            Dim Startzeile As String = "" & Ergebnis
            If Startzeile = "0" Or Startzeile = "" Then 'bei Problemen bei 0
                Const KEY = "SOFTWARE\Policies\Microsoft\Windows\" & _
                           "Personalization"

                Dim Process = New System.Diagnostics.Process()
                With Process.StartInfo
                    .FileName = "reg.exe"
                    .CreateNoWindow = False
                    ' The /f option overwrites the value without asking. The value is written as a
                    ' DWORD of 1.
                    .Arguments = "add " & """" & "HKEY_LOCAL_MACHINE" & "\" & KEY & """ /v NoLockScreen /t REG_DWORD /d 1 /f"
                    .RedirectStandardInput = False
                    .RedirectStandardOutput = False
                    .RedirectStandardError = False
                    .UseShellExecute = True
                    .Verb = "runas"
                End With
                Process.Start()

                AenderePowerStatus()

            End If

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' This uses the same two steps for AutoRotation Enable = 0: a direct write, then an elevated
    ''' reg.exe if the value read back is still "1" or missing.
    ''' </summary>
    Public Sub DeaktiviereBildschirmrotation()
        'bei einem Reboot wird diese Einstellung immer wider hergestellt
        'daher auf alles einstellen:
        Try
            Microsoft.Win32.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\AutoRotation", "Enable", 0)
        Catch ex As Exception
        End Try

        Try
            Dim Ergebnis = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\CurrentVersion\AutoRotation", "Enable", Nothing)
            Dim Startzeile As String = "" & Ergebnis
            If Startzeile = "1" Or Startzeile = "" Then
                Const KEY = "SOFTWARE\Microsoft\Windows\CurrentVersion\" _
                        & "AutoRotation"

                Dim Process = New System.Diagnostics.Process()
                With Process.StartInfo
                    .FileName = "reg.exe"
                    .CreateNoWindow = False
                    .Arguments = "add " & """" & "HKEY_LOCAL_MACHINE" _
                                        & "\" & KEY & """ /v Enable /t REG_DWORD /d 0 /f"
                    .RedirectStandardInput = False
                    .RedirectStandardOutput = False
                    .RedirectStandardError = False
                    .UseShellExecute = True
                    .Verb = "runas"
                End With
                Process.Start()

                AenderePowerStatus()
            End If

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The direct write passes an Integer, while the reg.exe fallback writes the value as the
    ''' string "1". This function does not change the power settings.
    ''' </summary>
    Public Sub DeaktiviereLoginScreen()
        Try
            'wenn noch nicht gemacht, den LoginScreen abschalten
            Microsoft.Win32.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows NT\CurrentVersion\Winlogon", "AutoAdminLogon", 1)
        Catch ex As Exception
        End Try

        Try
            Dim Ergebnis = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows NT\CurrentVersion\Winlogon", "AutoAdminLogon", Nothing)
            Dim Startzeile As String = "" & Ergebnis
            If Startzeile = "0" Or Startzeile = "" Then 'bei Problemen bei 0
                Const KEY = "SOFTWARE\Microsoft\Windows NT\" & _
                           "CurrentVersion\Winlogon"

                Dim Process = New System.Diagnostics.Process()
                With Process.StartInfo
                    .FileName = "reg.exe"
                    .CreateNoWindow = False
                    .Arguments = "add " & """" & "HKEY_LOCAL_MACHINE" & "\" & KEY & """ /v AutoAdminLogon /t REG_SZ /d 1 /f"
                    .RedirectStandardInput = False
                    .RedirectStandardOutput = False
                    .RedirectStandardError = False
                    .UseShellExecute = True
                    .Verb = "runas"
                End With
                Process.Start()

            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' The powercfg -change values are in minutes, and 0 means never. On battery, standby and
    ''' monitor-off both happen after 1 minute. On mains power, standby never happens and the
    ''' monitor turns off after 1 minute. One Process object is reused with only FileName and
    ''' Arguments changed. None of the four processes is waited for or checked.
    ''' </summary>
    Public Sub AenderePowerStatus()
        Dim Process = New System.Diagnostics.Process()
        With Process.StartInfo
            .FileName = "powercfg.exe"
            .Arguments = "-change -standby-timeout-dc 1"
            .CreateNoWindow = True
            .RedirectStandardInput = False
            .RedirectStandardOutput = False
            .RedirectStandardError = False
            .UseShellExecute = True
        End With
        Process.Start()

        With Process.StartInfo
            .FileName = "powercfg.exe"
            .Arguments = "-change -standby-timeout-ac 0"
        End With
        Process.Start()

        With Process.StartInfo
            .FileName = "powercfg.exe"
            .Arguments = "-change -monitor-timeout-dc 1"
        End With
        Process.Start()

        With Process.StartInfo
            .FileName = "powercfg.exe"
            .Arguments = "-change -monitor-timeout-ac 1"
        End With
        Process.Start()
    End Sub
End Module
