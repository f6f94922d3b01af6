' Bridges a serial beverage dispenser and an Access database through a timer-driven polling loop
' on this form. Each tick can first push pending credit rows from the database to the device, then
' asks the device for one tap record, acknowledges it, and inserts it as a negative-quantity row.
' The start button's caption holds the run state, and the timer is re-enabled only at the end of a
' tick while that caption reads "stoppen". SendKreditBit is the shared trigger: the file watcher,
' the flush button, startup and a tick counter set it, and the tick clears it after a credit
' round.
Imports System.IO
Imports System.Data.OleDb
Imports System.IO.Ports

Public Class frm_Hauptform
    ''' <summary>
    ''' When True, the next timer tick runs a credit round before polling; the tick resets it to
    ''' False afterwards.
    ''' </summary>
    Public SendKreditBit As Boolean = False
    ''' <summary>
    ''' Holds the raw text of the latest poll reply; the tick overwrites it each time it polls.
    ''' </summary>
    Dim Empfangspuffer As String = ""
    ''' <summary>
    ''' Counts replies that passed the length check, while ComCount also counts all-zero replies;
    ''' both are reset when the settings dialog is used.
    ''' </summary>
    Dim GelesenCount As Integer = 0
    Dim ComCount As Integer = 0

    ''' <summary>
    ''' Fields parsed from the latest tap record by Timer1_Tick; Empfang_Menge is negated there
    ''' before the insert.
    ''' </summary>
    Public Empfang_Artikelnummer As Integer = 0
    Public Empfang_Bediener As Integer = 0
    Public Empfang_Menge As Integer = 0
    Public Empfang_Tischnummer As Integer = 0
    ''' <summary>
    ''' Set to the matched operator's index during the settings login, whether or not that operator
    ''' has manager rights.
    ''' </summary>
    Public BedienerIndex As Integer = 0
    ''' <summary>
    ''' Counts ticks since the last credit round; past 20 the tick forces one, so credit also goes
    ''' out without a file change.
    ''' </summary>
    Public KreditTimer As Integer = 0

    'Kredit die Struktur
    <Serializable()> _
    Public Structure SchankanlageStructure
        ''' <summary>
        ''' Only id, PLU, SchankanlagenPLU, Menge, Tisch and BedienerNummer are filled by
        ''' LeseKreditAusSchankanlagenDatenbank; the other fields keep their defaults.
        ''' </summary>
        Public id As Integer
        Public Datum As DateTime
        Public PLU As String
        Public SchankanlagenPLU As Integer
        Public Menge As Double
        Public Tisch As Integer
        Public BedienerName As String
        Public BedienerNummer As Integer
        Public verarbeitet As Boolean
        Public kredit As Boolean
        Public ReserveBool As Boolean
    End Structure
    ''' <summary>
    ''' Used 1-based: slot 0 stays unused and the reader fills slots 1 to the returned count.
    ''' </summary>
    Public SchankanlagenArtikel(1) As SchankanlageStructure

    ''' <summary>
    ''' Created once by StartKredit and reconfigured on every later call.
    ''' </summary>
    Private WithEvents fsw As IO.FileSystemWatcher

    ''' <summary>
    ''' Stops the watcher and the timer before the port is closed, so no further tick or flag change
    ''' runs against a closed port.
    ''' </summary>
    Private Sub frm_Hauptform_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        If Not fsw Is Nothing Then
            fsw.EnableRaisingEvents = False
        End If

        Timer1.Enabled = False

        'Positionen schreiben
        My.Settings.fensterpositionx = Me.Left
        My.Settings.fensterpositiony = Me.Top
        My.Settings.Save()

        'Alles andere beenden
        If SerialPort1.IsOpen = True Then SerialPort1.Close()
    End Sub

    ''' <summary>
    ''' If the database is missing from the configured folder, the user is asked for a folder; a
    ''' cancelled dialog leaves the setting unchanged and loading goes on with the old path.
    ''' </summary>
    Private Sub frm_Hauptform_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If File.Exists(Path.Combine(My.Settings.flexX_Datenverzeichnis, "Schankanlage.mdb")) = False Then
            'Datenverzeichnis vom User definieren lassen
            FolderBrowserDialog1.ShowNewFolderButton = True
            FolderBrowserDialog1.RootFolder = Environment.SpecialFolder.Desktop
            If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
                My.Settings.flexX_Datenverzeichnis = FolderBrowserDialog1.SelectedPath
                My.Settings.Save()
            End If
        End If

        'Artikeldatenbank laden, prüfen ob Artikel Schankanlagennummer hat
        Call mdl_Datenbank.LadeArtikelDatenbank(0, "", " WHERE Schankanlagennummer <> ''")

        'BedienerDatenbank laden um zu wissen, ob Bediener programmiert sind
        Call mdl_Datenbank.LadeBedienerDatenbank()


        ' The loaded count sits one past the last article, so 1 means no article with a tap number
        ' was found.
        If mdl_Datenbank.MaxArtikelAnzahlLoaded = 1 Then
            System.Windows.Forms.MessageBox.Show("Sie haben Ihren Artikeln noch keine Schankanlagenartikelnummern zugeordnet!", "Noch keine Schankanlagenartikel", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        'defaultwerte setzen
        Me.Left = My.Settings.fensterpositionx
        Me.Top = My.Settings.fensterpositiony
        ' A position saved on a larger or second screen is reset to 0 when it lies beyond the
        ' primary screen.
        If Me.Left > Screen.PrimaryScreen.Bounds.Width Then Me.Left = 0
        If Me.Top > Screen.PrimaryScreen.Bounds.Height Then Me.Top = 0

        If My.Settings.minimiert = True Then Me.WindowState = FormWindowState.Minimized

        'ZeigeComParameter
        Call ZeigeComParameter()
        ' Kept False while the start click runs and set True afterwards, so the first tick after
        ' an automatic start begins with a credit round.
        SendKreditBit = False
        'Timerintervall stellen
        Timer1.Interval = My.Settings.timerintervall

        'Synchronisation starten
        If My.Settings.syncsofortstarten = True Then btn_Start.PerformClick()

        SendKreditBit = True
    End Sub

    ''' <summary>
    ''' If sync is running it is stopped first; Me.Close runs FormClosing, which saves the window
    ''' position, and End then terminates the process.
    ''' </summary>
    Private Sub btn_beenden_Click(sender As Object, e As EventArgs) Handles btn_beenden.Click

        Select Case btn_Start.Text
            Case "Synchronisation starten"
            Case "Synchronisation stoppen"
                Timer1.Enabled = False
                Call warte(0.2)

                If SerialPort1.IsOpen = True Then SerialPort1.Close()
                btn_Start.Text = "Synchronisation starten"
                lbl_Aktion.Text = "Dienst gestoppt!"
        End Select

        'einstellungen sind in My.Settings eingetragen
        Me.Close()
        End
    End Sub

    ''' <summary>
    ''' Sync is stopped before the login, so the dialog never runs while ticks use the port.
    ''' </summary>
    Private Sub btn_Einstellungen_Click(sender As Object, e As EventArgs) Handles btn_Einstellungen.Click
        If btn_Start.Text = "Synchronisation stoppen" Then btn_Start.PerformClick()

        'Einstellungen anzeigen, wenn OK clicked, die eingeben anwenden
        BedienerIndex = 0
        Dim AnmeldeCode As String
        AnmeldeCode = InputBox("Bitte geben Sie Ihre Berechtigung ein!", "Berechtigung eingeben")
        If AnmeldeCode = "" Then Exit Sub

        'Bediener suchen
        For i = 1 To mdl_Datenbank.MaxBedienerAnzahlEver
            ' The first operator matching any of the three login codes decides; only one with
            ' manager rights opens the dialog.
            If mdl_Datenbank.Bediener(i).AnmeldeCode1 = AnmeldeCode Or mdl_Datenbank.Bediener(i).AnmeldeCode2 = AnmeldeCode Or mdl_Datenbank.Bediener(i).AnmeldeCode3 = AnmeldeCode Then
                If mdl_Datenbank.Bediener(i).ManagerRecht Then
                    'Autorisiert, Form zeigen
                    BedienerIndex = i
                    frm_Einstellungen.ShowDialog()
                    Exit For
                Else
                    BedienerIndex = i
                    System.Windows.Forms.MessageBox.Show(mdl_Datenbank.Bediener(BedienerIndex).Name & " hat keine Manager-Berechtigung!", "Keine Berechtigung", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit For
                End If
            End If
        Next

        ' Runs whenever a non-empty code was entered, even if no operator matched, so counters,
        ' interval and title are refreshed and sync may restart.
        GelesenCount = 0
        ComCount = 0
        'Timerintervall stellen
        Timer1.Interval = My.Settings.timerintervall
        Call ZeigeComParameter()

        'Synchronisation starten
        If My.Settings.syncsofortstarten = True Then
            btn_Start.PerformClick()
            lbl_Aktion.Text = "Dienst wird gestartet ..."
        End If

        'Kreditabfrage Datenbank starten
        Call StartKredit()


    End Sub

    ''' <summary>
    ''' Shows the serial settings in the group box title and the number of tap-mapped articles
    ''' (loaded count minus one) in the window title.
    ''' </summary>
    Public Sub ZeigeComParameter()
        Groupbox_Einstellungen.Text = "Parameter: " & My.Settings.comport & " / " & My.Settings.combaud.ToString & " / " & My.Settings.comparitaet & " / " & My.Settings.comdatenbits.ToString & " / " & My.Settings.comstopbits.ToString
        Me.Text = "TorleVia FlexX Schankanlagentool für E-Protokoll "
        Me.Text = Me.Text & " [" & mdl_Datenbank.MaxArtikelAnzahlLoaded - 1 & " Artikel]"
    End Sub

    ''' <summary>
    ''' The watcher is created even if the folder is missing, so FormClosing can always disable it.
    ''' </summary>
    Public Sub StartKredit()

        If fsw Is Nothing Then
            fsw = New IO.FileSystemWatcher
        End If
        ' A missing data folder has nothing to watch; credit rounds then come from the timer and
        ' the send button.
        If Not Directory.Exists(My.Settings.flexX_Datenverzeichnis) Then Exit Sub

        With fsw
            ' The data folder's database; this tool's own inserts and updates also raise Changed.
            .Path = My.Settings.flexX_Datenverzeichnis
            .Filter = "schankanlage.mdb"
            .NotifyFilter = IO.NotifyFilters.FileName Or _
                            IO.NotifyFilters.LastWrite Or _
                            IO.NotifyFilters.Size
            .IncludeSubdirectories = False
            .EnableRaisingEvents = True
        End With

    End Sub

    ''' <summary>
    ''' Without a SynchronizingObject this runs on a worker thread; it only sets the flag that the
    ''' UI-thread tick reads.
    ''' </summary>
    Private Sub fsw_Changed(sender As Object, e As FileSystemEventArgs) Handles fsw.Changed
        SendKreditBit = True
    End Sub

    ''' <summary>
    ''' Busy-waits on the clock: for 0.2 s the limit is 0.2 / 86400 ≈ 0.0000023 days past the start
    ''' time.
    ''' </summary>
    Public Sub warte(Sekunden As Double)
        Dim Endzeit As Double
        Dim SekundenOAdate As Double
        ' OADate counts days, and a day has 86400 seconds.
        ' DoEvents keeps the form responsive, so clicks, watcher flags and other events can run
        ' during every wait.
        SekundenOAdate = Sekunden / 86400
        Endzeit = Date.Now.ToOADate

        Do While Date.Now.ToOADate < Endzeit + SekundenOAdate
            Application.DoEvents()
        Loop
    End Sub

    ''' <summary>
    ''' One tick runs an optional credit round, then one poll of the device, and re-arms the timer
    ''' only if sync is still marked running.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        ' The timer is left enabled here, so later ticks keep checking the port and showing the
        ' red state.
        If SerialPort1.IsOpen = False Then
            lbl_Aktion.Text = "COM Port nicht aktiv!"
            btn_Start.Text = "Synchronisation starten"
            lbl_Datensatz.Text = ""
            panel_blinklicht.BackColor = Color.Red
            Exit Sub
        End If

        ' Disabled for the whole tick because warte pumps messages; a running timer could start a
        ' second tick inside the first.
        Timer1.Enabled = False
        ' Only one entry is removed per tick, so a tick that adds several lines can leave more
        ' than seven.
        If ListBox_Status.Items.Count > 6 Then ListBox_Status.Items.RemoveAt(0)

        ' With a 1000 ms interval, a credit round is forced on about every 21st tick plus each
        ' tick's own runtime.
        KreditTimer += 1
        If KreditTimer > 20 Then SendKreditBit = True

        lbl_Aktion.Text = "Verbindung aktiv" & vbNewLine & "warte auf Entnahmen"
        panel_blinklicht.BackColor = Color.Lime

        If SendKreditBit = True Then
            KreditTimer = 0

            panel_blinklicht.BackColor = Color.Blue
            Dim KreditArtikelZahl As Integer
            Dim Sendstring As String
            lbl_Aktion.Text = "Prüfe auf KREDIT Pakete ..." & vbNewLine & "Lese Datenbank ..."
            Dim Artikelbezeichnung As String
            Dim P As Integer
            Dim Status As String
            Dim StatusCount As Integer

            ' Refills SchankanlagenArtikel and returns how many rows it filled; 0 also means a
            ' read error.
            KreditArtikelZahl = LeseKreditAusSchankanlagenDatenbank()
            If KreditArtikelZahl = 0 Then
                lbl_Datensatz.Text = ""
            Else
                lbl_Datensatz.Text = KreditArtikelZahl.ToString & " Artikel ..."
            End If

            Artikelbezeichnung = ""

            If KreditArtikelZahl <> 0 Then
                'Kredit Pakete liegen vor, alle verschicken
                For P = 1 To KreditArtikelZahl
                    Artikelbezeichnung = ""
                    'Artikelbezeichnung suchen nach PLU
                    For i = 1 To mdl_Datenbank.MaxArtikelAnzahlLoaded
                        If mdl_Datenbank.Artikelliste(i).Artikelnummer = SchankanlagenArtikel(P).PLU Then
                            Artikelbezeichnung = mdl_Datenbank.Artikelliste(i).Artikelbezeichnung
                            Exit For
                        End If
                    Next

                    'Kreditdatensatz wird gesendet
                    lbl_Aktion.Text = "Kredit wird gesendet ..."

                    Sendstring = ""
                    ' A quantity of exactly 0 is not greater than 0, so it takes the lowercase "q"
                    ' or "S" branch with "0000".
                    If My.Settings.kreditkellnerbezogen = True Then
                        'Kreditkellnerbezogen in Format Q0000022062218
                        'QUELL0000|Mengexxxx|BEDIENERxx|(1-4)SCHANKANLAGENNUMMER
                        If SchankanlagenArtikel(P).Menge > 0 Then
                            ' Example: quantity 2, operator 5, tap number 18 gives "Q" & "0002" &
                            ' "005" & "0018" = "Q00020050018".
                            Sendstring = "Q" & Format(SchankanlagenArtikel(P).Menge, "0000") & Format(SchankanlagenArtikel(P).BedienerNummer, "000") & Format(SchankanlagenArtikel(P).SchankanlagenPLU, "0000")
                        Else
                            ' Negative quantities are sent as their absolute value, with lowercase
                            ' "q" marking the sign.
                            Sendstring = "q" & Format(SchankanlagenArtikel(P).Menge * -1.0, "0000") & Format(SchankanlagenArtikel(P).BedienerNummer, "000") & Format(SchankanlagenArtikel(P).SchankanlagenPLU, "0000")
                        End If
                    Else
                        'kreditkassenbezogen in Format K0000006
                        'KASSE|0000(Menge)|(1-4)SCHANKANLAGENPLU
                        If SchankanlagenArtikel(P).Menge > 0 Then
                            ' Example: quantity 3, tap number 6 gives "K00030006"; the table
                            ' number is not sent in either format.
                            Sendstring = "K" & Format(SchankanlagenArtikel(P).Menge, "0000") & Format(SchankanlagenArtikel(P).SchankanlagenPLU, "0000")
                        Else
                            Sendstring = "S" & Format(SchankanlagenArtikel(P).Menge * -1.0, "0000") & Format(SchankanlagenArtikel(P).SchankanlagenPLU, "0000")
                        End If
                    End If
                    lbl_Datensatz.Text = Sendstring
                    Call wmf_send(Sendstring)
                    StatusCount = 0
                    ' The whole buffered text must equal one letter, so a reply with extra
                    ' characters counts as no answer, as does "ERROR" from a failed read.
                    Status = wmf_receive()
                    ' Polls up to 5 more times, 1 s apart, for R, f, F or t. Anything else,
                    ' including an empty read, counts as no answer. Five misses take 5 s plus the
                    ' final 2 s pause.
                    While StatusCount < 5 And Status <> "R" And Status <> "f" And Status <> "F" And Status <> "t"
                        StatusCount += 1
                        If StatusCount > 2 Then
                            lbl_Aktion.Text = "Warte Antwort ab: " & StatusCount.ToString
                        End If
                        Call warte(1.0)
                        Status = wmf_receive()
                    End While

                    ' With no valid answer the row stays unprocessed and is sent again in a later
                    ' credit round.
                    If Status <> "R" And Status <> "f" And Status <> "F" And Status <> "t" Then
                        lbl_Aktion.Text = "keine Rückmeldung von der Schankanlage ..."
                        Call warte(2.0)
                    Else
                        ' "R" books the row; "f" and "t" are logged as errors but still marked
                        ' processed.
                        If Status <> "R" Then
                            'Fehlerhafte Datensätze in Liste schreiben, aber abhaken!
                            ListBox_Status.Items.Add("K: " & Now.ToString("HH:mm:ss") & " B" & SchankanlagenArtikel(P).BedienerNummer.ToString("00") & " T" & SchankanlagenArtikel(P).Tisch.ToString("000") & " M" & SchankanlagenArtikel(P).Menge.ToString("000") & " A" & SchankanlagenArtikel(P).SchankanlagenPLU.ToString("0000") & " < " & SchankanlagenArtikel(P).PLU & " " & Artikelbezeichnung & "(FEHLER " & Status & ")")
                            ' Rows answered with "F" stay unprocessed and are read and resent in
                            ' the next credit round.
                            If Status <> "F" Then
                                Call AktualisiereSchankanlagenKreditEintrag(SchankanlagenArtikel(P).id)
                            End If
                        Else
                            'neuen Buchungssatz in die Liste schreiben
                            ListBox_Status.Items.Add("K: " & Now.ToString("HH:mm:ss") & " B" & SchankanlagenArtikel(P).BedienerNummer.ToString("00") & " T" & SchankanlagenArtikel(P).Tisch.ToString("000") & " M" & SchankanlagenArtikel(P).Menge.ToString("000") & " A" & SchankanlagenArtikel(P).SchankanlagenPLU.ToString("0000") & " < " & SchankanlagenArtikel(P).PLU & " " & Artikelbezeichnung)
                            'Datensatz in der DB als verarbeitet markieren
                            Call AktualisiereSchankanlagenKreditEintrag(SchankanlagenArtikel(P).id)
                        End If
                    End If
                Next P
            End If


            'SendKreditBit zurücksetzen, Schleife durchlaufen und neu senden
            SendKreditBit = False
            panel_blinklicht.BackColor = Color.Lime
        Else
            ' Ticks without credit still pause half a second before polling, during which queued
            ' events run.
            Call warte(0.5)
        End If
        'Eingangsspeicher löschen!
        panel_blinklicht.BackColor = Color.Lime
        ' "E" requests one record; the reply is read after 0.3 s from whatever has arrived by
        ' then.
        Call wmf_send("E")
        Call warte(0.3)
        Empfangspuffer = wmf_receive()

        ' With no reply, "F" is sent to the device and the tick ends without a record.
        If Empfangspuffer = "" Then
            panel_blinklicht.BackColor = Color.Salmon
            lbl_Aktion.Text = "Verbindung aktiv" & vbNewLine & "keine Antwort ..."
            lbl_Datensatz.Text = ""
            Call wmf_send("F")
            Call warte(0.2)
        Else
            ' Replies beginning with nine zeros are acknowledged with "R" and dropped; they count
            ' in ComCount but not in GelesenCount.
            If Strings.Left(Empfangspuffer, 9) = "000000000" Then
                'B00000000 Datensatz an Salden weiterleiten, disfunction
                'Bestätigen und verwerfen
                ComCount += 1
                Call wmf_send("R")
                Call warte(0.2)
            Else
                'Datensatz auswerten
                lbl_Aktion.Text = "Verbindung aktiv" & vbNewLine & "eingehender Datensatz ..."
                ComCount += 1
                GelesenCount += 1
                lbl_Datensatz.Text = Empfangspuffer
                'Datensatzformat aus einstellungen laden: Comdatensatzzeiten: XXXX:HHMMDDMM, KKAAAAMMMTTT, KKAAAAMMM, KKAAAATTT

                If My.Settings.datenformat.Length <> Trim(Empfangspuffer).Length Then
                    ' The port is closed and Exit Sub skips the final re-enable, so sync stays
                    ' stopped until started again.
                    btn_Start.Text = "Synchronisation starten"
                    If SerialPort1.IsOpen = True Then SerialPort1.Close()
                    'Sync abbrechen, falsches Datensatzformat
                    lbl_Aktion.Text = "Falsches Datenformat" & vbNewLine & "(" & My.Settings.datenformat & ")"
                    ListBox_Status.Items.Add("Empfangen: " & Empfangspuffer & " (" & Empfangspuffer.Length.ToString & " Zeichen)")
                    ListBox_Status.Items.Add("Erwartet: " & My.Settings.datenformat & " (" & My.Settings.datenformat.Length.ToString & " Zeichen)")
                    panel_blinklicht.BackColor = Color.Red
                    Exit Sub
                Else
                    ' The device is acknowledged before the lookup and insert, so unassigned or
                    ' unbooked records are still confirmed.
                    wmf_send("R")
                    Select Case My.Settings.datenformat
                        ' Mid returns text that is converted to Integer: "051234002015" gives
                        ' operator 5, tap article 1234, quantity 2, table 15; a time suffix is not
                        ' parsed.
                        Case "KKAAAAMMMTTT", "KKAAAAMMMTTT:HHMMDDMM"
                            Empfang_Bediener = Mid(Empfangspuffer, 1, 2)
                            Empfang_Artikelnummer = Mid(Empfangspuffer, 3, 4)
                            Empfang_Menge = Mid(Empfangspuffer, 7, 3)
                            Empfang_Tischnummer = Mid(Empfangspuffer, 10, 3)
                        Case "KKAAAATTT", "KKAAAATTT:HHMMDDMM"
                            'Nullum bedieneridAAAATTT
                            Empfang_Bediener = Mid(Empfangspuffer, 1, 2)
                            Empfang_Artikelnummer = Mid(Empfangspuffer, 3, 4)
                            Empfang_Tischnummer = Mid(Empfangspuffer, 7, 3)
                            Empfang_Menge = 1
                        Case "KKAAAAMMM", "KKAAAAMMM:HHMMDDMM"
                            Empfang_Bediener = Mid(Empfangspuffer, 1, 2)
                            Empfang_Artikelnummer = Mid(Empfangspuffer, 3, 4)
                            Empfang_Tischnummer = 0 '000 entfällt  
                            Empfang_Menge = Mid(Empfangspuffer, 7, 3)
                        ' An unknown format name yields all zeros, so tap article 0 is then
                        ' searched.
                        Case Else
                            Empfang_Bediener = 0
                            Empfang_Artikelnummer = 0
                            Empfang_Menge = 0
                            Empfang_Tischnummer = 0
                    End Select

                    Dim Gefunden As Boolean = False
                    Dim Artikelnummern As String = ""
                    ' Each article can list several tap numbers separated by commas; non-numeric
                    ' entries are skipped.
                    For i = 1 To mdl_Datenbank.MaxArtikelAnzahlLoaded - 1
                        Dim Teilarray() As String = mdl_Datenbank.Artikelliste(i).Schankanlagennummer.Split(","c)
                        For P = 0 To Teilarray.Count() - 1
                            Teilarray(P) = Trim(Teilarray(P))
                            If IsNumeric(Teilarray(P)) = True Then
                                If CInt(Teilarray(P)) = Empfang_Artikelnummer Then
                                    'Datensatz in die Listbox schreiben
                                    ListBox_Status.Items.Add("D: " & Now.ToString("HH:mm:ss") & " B" & Empfang_Bediener.ToString("00") & " T" & Empfang_Tischnummer.ToString("000") & " M" & Empfang_Menge.ToString("000") & " A" & Empfang_Artikelnummer.ToString("0000") & " > " & mdl_Datenbank.Artikelliste(i).Artikelnummer & " " & mdl_Datenbank.Artikelliste(i).Artikelbezeichnung)
                                    ' Every matching article is listed and appended, so tap number
                                    ' 7 on articles "A1" and "A2" stores PLU "A1 A2 " with a
                                    ' trailing space.
                                    Artikelnummern = Artikelnummern & mdl_Datenbank.Artikelliste(i).Artikelnummer & " "
                                    Gefunden = True
                                End If
                            End If
                        Next
                    Next
                    ' Removals are stored as negatives: quantity 2 is inserted as -2.
                    Empfang_Menge = Empfang_Menge * -1

                    If Gefunden = False Then
                        ListBox_Status.Items.Add("Der SchankanlagenArtikel " & Empfang_Artikelnummer.ToString & " ist nicht zugewiesen!")
                    Else
                        panel_blinklicht.BackColor = Color.Blue
                        'Datensatz buchen
                        Dim myConnect As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path.Combine(My.Settings.flexX_Datenverzeichnis, "Schankanlage.mdb") & "; Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER;")
                        myConnect.Open()
                        Try
                            Dim sqlString As String = "INSERT INTO Schankanlage (Datum,PLU,SchankanlagenPLU,Menge,Tisch,BedienerName,BedienerNummer,verarbeitet,kredit,ReserveBool) values (?,?,?,?,?,?,?,False,False,False);"
                            Dim myCommand As New OleDbCommand(sqlString, myConnect)
                            ' The date is passed as culture-formatted text and left to the
                            ' provider to convert to the column type.
                            myCommand.Parameters.AddWithValue("@Datum", Now.ToString())
                            myCommand.Parameters.AddWithValue("@PLU", Artikelnummern)
                            myCommand.Parameters.AddWithValue("@SchankanlagenPLU", Empfang_Artikelnummer)
                            myCommand.Parameters.AddWithValue("@Menge", Empfang_Menge)
                            myCommand.Parameters.AddWithValue("@Tisch", Empfang_Tischnummer)
                            ' The received operator number is used directly as the index into the
                            ' operator list.
                            myCommand.Parameters.AddWithValue("@BedienerName", mdl_Datenbank.Bediener(Empfang_Bediener).Name)
                            myCommand.Parameters.AddWithValue("@BedienerNummer", Empfang_Bediener.ToString)
                            myCommand.ExecuteNonQuery()
                        Catch ex As Exception
                            ' The record is listed as not booked and the tick goes on.
                            ListBox_Status.Items.Add("Nicht gebucht: " & ex.Message)
                        Finally
                            myConnect.Close()
                        End Try
                        panel_blinklicht.BackColor = Color.Lime
                    End If

                End If
            End If
        End If

        ' Updated on every tick that reaches here, including empty polls.
        lbl_datensaetze.Text = "COM-Count: " & ComCount.ToString & " / Gelesene Datensätze: " & GelesenCount.ToString
        panel_blinklicht.BackColor = Color.White
        ' A stop click handled during any wait in this tick changes the caption, so the timer then
        ' stays off.
        If btn_Start.Text = "Synchronisation stoppen" Then Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Applies the saved serial settings and opens the port; on success and failure alike it leaves
    ''' the timer off and the caption at "starten".
    ''' </summary>
    Public Sub OeffneComPort()
        'COM Port öffnen
        If My.Settings.comport = "" Then
            MessageBox.Show("COM-Port nicht definiert!", "Fehlende Konfiguration", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If SerialPort1.IsOpen = True Then SerialPort1.Close()
        With SerialPort1
            .PortName = My.Settings.comport
            .BaudRate = My.Settings.combaud
            ' Only "n" and "1" change the parity; any other value keeps the port's previous
            ' parity.
            If My.Settings.comparitaet = "n" Then .Parity = Parity.None
            If My.Settings.comparitaet = "1" Then .Parity = Parity.Odd
            .DataBits = My.Settings.comdatenbits
            .StopBits = My.Settings.comstopbits

            .Handshake = Ports.Handshake.None
            .RtsEnable = False
            ' Mono's SerialPort throws NotImplementedException on this setter; it only steers the
            ' DataReceived event, which is not used here.
            If Type.GetType("Mono.Runtime") Is Nothing Then .ReceivedBytesThreshold = 9
            ' NewLine only affects ReadLine and WriteLine; this code reads with ReadChar and
            ' writes with Write.
            .NewLine = vbCr
            ' A ReadChar that waits longer than 3 s throws, which wmf_receive turns into "ERROR".
            .ReadTimeout = 3000
        End With
        Try
            SerialPort1.Open()
            If SerialPort1.IsOpen = False Then
                lbl_Aktion.Text = "COM Port nicht aktiv!"
            End If

            ' Callers that want the loop running must enable the timer and set the caption
            ' afterwards, as btn_Start_Click does.
            Timer1.Enabled = False
            btn_Start.Text = "Synchronisation starten"
        Catch ex As Exception
            lbl_Aktion.Text = "COM Port nicht aktiv!"
            Timer1.Enabled = False
            btn_Start.Text = "Synchronisation starten"
        End Try
    End Sub

    ''' <summary>
    ''' The caption is the run state: each click toggles between the two captions and the matching
    ''' action.
    ''' </summary>
    Private Sub btn_Start_Click(sender As Object, e As EventArgs) Handles btn_Start.Click


        Select Case btn_Start.Text
            Case "Synchronisation starten"
                'Timer laufen lassen, COM Port testen

                OeffneComPort()

                'COMPORT aktiv
                Timer1.Enabled = True
                ' Set even if the port failed to open; the first tick then reports the closed
                ' port.
                btn_Start.Text = "Synchronisation stoppen"

                'Kreditabfrage Datenbank starten
                Call StartKredit()

            Case "Synchronisation stoppen"
                'Timer stoppen, COM Port schließen
                Timer1.Enabled = False
                ' Pending events, including a tick already waiting in the queue, run during this
                ' pause before the port is closed.
                Call warte(0.2)

                If SerialPort1.IsOpen = True Then SerialPort1.Close()
                btn_Start.Text = "Synchronisation starten"
                lbl_Aktion.Text = "Dienst gestoppt!"
        End Select
    End Sub

    ''' <summary>
    ''' Writes the text with no terminator; any write error, such as a closed port, is ignored.
    ''' </summary>
    Public Sub wmf_send(sendstring As String)
        On Error Resume Next
        SerialPort1.Write(sendstring)
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Returns every character buffered at the moment of the call, "" when nothing has arrived, or
    ''' "ERROR" when a read throws.
    ''' </summary>
    Public Function wmf_receive() As String
        Dim i, LenPuffer As Integer
        Dim ReceivePuffer As String = ""

        Try
            If SerialPort1.IsOpen = False Then
                ' Reopening here disables the timer and resets the caption, so a tick that reopens
                ' the port ends the sync loop.
                Call OeffneComPort()
            End If

            ' The count is taken once, so bytes arriving during the loop stay for the next call.
            LenPuffer = SerialPort1.BytesToRead()
            For i = 1 To LenPuffer
                ReceivePuffer = ReceivePuffer & Chr(SerialPort1.ReadChar())
            Next
            wmf_receive = ReceivePuffer
        Catch
            wmf_receive = "ERROR"
        End Try


    End Function

    ''' <summary>
    ''' Loads all unprocessed credit rows into SchankanlagenArtikel and returns their count; a
    ''' missing database shows a message box on every call and returns 0.
    ''' </summary>
    Public Function LeseKreditAusSchankanlagenDatenbank() As Integer
        Dim myfileinfo As New System.IO.FileInfo(Path.Combine(My.Settings.flexX_Datenverzeichnis, "Schankanlage.mdb"))
        If myfileinfo.Exists = False Then
            MsgBox("Schankanlage.mdb im angegebenen Verzeichnis nicht gefunden!")
            Return 0
        End If

        Dim connectiontoDBFile As OleDbConnection
        Dim myCommand As OleDbCommand
        Dim readerobject As OleDbDataReader = Nothing
        Dim A As Integer

        ' Discards the previous round's rows and allows 10000 rows; a larger result throws inside
        ' the Try and the count becomes 0.
        ReDim SchankanlagenArtikel(10000)
        A = 0
        'Max Anzahl Buchungssätze,

        connectiontoDBFile = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + Path.Combine(My.Settings.flexX_Datenverzeichnis, "Schankanlage.mdb") & "; Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER;")
        myCommand = New OleDb.OleDbCommand()
        myCommand.Connection = connectiontoDBFile
        ' Only rows with kredit set and verarbeitet not yet set are read, so rows marked processed
        ' never return.
        myCommand.CommandText = "SELECT * FROM Schankanlage WHERE verarbeitet = FALSE and kredit = TRUE"

        connectiontoDBFile.Open()
        Try
            readerobject = myCommand.ExecuteReader()
            Do While readerobject.Read() = True
                'wenn DB Values ungleich DBNulls, Feldnamen können und Spaltenreihenfolge geändert werden
                A = A + 1
                ' A DBNull in any of these columns makes the conversion throw, which drops the
                ' whole round.
                SchankanlagenArtikel(A).id = CType(readerobject("id"), Integer)
                SchankanlagenArtikel(A).PLU = CType(readerobject("PLU"), String)
                SchankanlagenArtikel(A).SchankanlagenPLU = CType(readerobject("SchankanlagenPLU"), Integer)
                SchankanlagenArtikel(A).Menge = CType(readerobject("Menge"), Double)
                SchankanlagenArtikel(A).Tisch = CType(readerobject("Tisch"), Integer)
                SchankanlagenArtikel(A).BedienerNummer = CType(readerobject("BedienerNummer"), Integer)
            Loop
        Catch ex As Exception
            ' No credit goes out this round; the tick goes on.
            ListBox_Status.Items.Add("Kredit nicht gelesen: " & ex.Message)
            ' Rows already copied are ignored because the count is reset.
            A = 0
        Finally
            If Not readerobject Is Nothing Then readerobject.Close()
            connectiontoDBFile.Close()
        End Try

        Return A
    End Function

    ''' <summary>
    ''' Marks one row processed by its id, so the next read of credit rows skips it.
    ''' </summary>
    Public Sub AktualisiereSchankanlagenKreditEintrag(DBid As Integer)

        Dim connectiontoDBFile As OleDbConnection
        Dim myCommand As OleDbCommand

        connectiontoDBFile = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + Path.Combine(My.Settings.flexX_Datenverzeichnis, "Schankanlage.mdb") & "; Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER;")
        myCommand = New OleDb.OleDbCommand

        Dim sqlString As String = ""

        myCommand.Connection = connectiontoDBFile
        connectiontoDBFile.Open()
        sqlString = "UPDATE Schankanlage SET verarbeitet = TRUE WHERE id=" & DBid.ToString
        myCommand = New OleDb.OleDbCommand(sqlString, connectiontoDBFile)
        myCommand.ExecuteNonQuery()
        connectiontoDBFile.Close()
    End Sub

    ''' <summary>
    ''' Marks every row in the table processed, credit and tap rows alike.
    ''' </summary>
    Public Sub AktualisiereAlleSchankanlagenKreditEintrag()

        Dim connectiontoDBFile As OleDbConnection
        Dim myCommand As OleDbCommand

        connectiontoDBFile = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + Path.Combine(My.Settings.flexX_Datenverzeichnis, "Schankanlage.mdb") & "; Jet OLEDB:Database Password=DB_PASSWORD_PLACEHOLDER;")
        myCommand = New OleDb.OleDbCommand

        Dim sqlString As String = ""

        myCommand.Connection = connectiontoDBFile
        connectiontoDBFile.Open()
        sqlString = "UPDATE Schankanlage SET verarbeitet = TRUE"
        myCommand = New OleDb.OleDbCommand(sqlString, connectiontoDBFile)
        myCommand.ExecuteNonQuery()
        connectiontoDBFile.Close()
    End Sub

    ''' <summary>
    ''' Requests a credit round on the next tick without waiting for a file change or the tick
    ''' counter.
    ''' </summary>
    Private Sub btn_flush_Click(sender As Object, e As EventArgs) Handles btn_flush.Click
        SendKreditBit = True

    End Sub

End Class
