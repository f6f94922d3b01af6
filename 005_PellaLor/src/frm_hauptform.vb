''' <summary>
''' Runs a dispensing terminal that talks to a register over a serial port in one of two modes. In
''' Debit mode, key taps queue article slots with their table and waiter in SendeListe. Timer1_Tick
''' answers each "E" request from the register with one formatted record and repeats that record on
''' later requests until an "R" arrives. In Kredit mode, credit frames from the register raise or
''' lower per-slot counts in AnlagenFreigabeAnzahl, and each key tap uses up one count. Timer1_Tick
''' is the polling loop: it reads one frame through wmf_receive, dispatches on its first letter and
''' replies through wmf_send, while lbl_aktiv.Text serves as the running flag it checks. Article
''' names and numbers are saved and loaded as BinaryFormatter files.
''' </summary>
Public Class frm_hauptform

    ''' <summary>
    ''' Last frame returned by wmf_receive; overwritten on every tick that gets past the port check.
    ''' </summary>
    Dim Empfangspuffer As String = ""
    ''' <summary>
    ''' Artikelnummer "0000" means no article was taken from the queue. OldDatensatz holds the last
    ''' record sent and not yet acknowledged: an empty value lets the next "E" build a new record, a
    ''' non-empty one makes it be resent.
    ''' </summary>
    Public Artikelnummer As String = "0000", Datensatz As String = "", OldDatensatz As String = ""
    Public Bediener As Integer = 1, Menge As Integer = 1, Tisch As Integer = 1
    ''' <summary>
    ''' Article tables with elements 0 to 20, of which the shown code uses 1 to 20; slots 1-6 feed
    ''' the left keys L1-L6 and slots 11-16 the right keys R1-R6.
    ''' </summary>
    Public AnlagenArtikelBezeichnung(20) As String
    Public AnlagenArtikelNummer(20) As String
    ''' <summary>
    ''' Credit count per article slot in Kredit mode: changed by VerarbeiteKredit, lowered by one
    ''' per key tap in AddArtikel and zeroed by the clear key.
    ''' </summary>
    Public AnlagenFreigabeAnzahl(20) As Integer
    ''' <summary>
    ''' Lines appended to the lbl_Empfang log since it was last emptied; once it exceeds 17,
    ''' Timer1_Tick empties the log.
    ''' </summary>
    Public AnzeigeCount As Integer = 0
    ''' <summary>
    ''' Send queue of article slot numbers in positions 1 to 100, with 0 meaning free;
    ''' SendeListeTisch and SendeListeKellner hold the table and waiter for the same position.
    ''' </summary>
    Public SendeListe(100) As Integer
    Public SendeListeTisch(100) As Integer
    Public SendeListeKellner(100) As Integer
    Private WithEvents fsw As System.IO.FileSystemWatcher

    Private Sub frm_hauptform_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The timer is stopped before the port is closed, so no further tick starts polling while
        ' the form shuts down.
        Timer1.Enabled = False
        If SerialPort1.IsOpen Then SerialPort1.Close()
    End Sub

    ''' <summary>
    ''' Order matters here. The tables are loaded before the slot-1 check, so demo articles are
    ''' written only when no saved names came back. A ReDim'ed slot holds Nothing, which VB compares
    ''' equal to "". The keys are labelled only after that check.
    ''' </summary>
    Private Sub frm_hauptform_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        'Lade Tasten und Datensätze
        '--------------------------
        LadeTasten()
        '--------------------------

        'wenn Artikelnamen neu -> Demoartikel anlegen
        '-------------------------------------------
        If AnlagenArtikelBezeichnung(1) = "" Then
            ' The demo set fills exactly the slots wired to keys (1-6 and 11-16) and is saved at
            ' once, so the next start loads it from file instead.
            AnlagenArtikelBezeichnung(1) = "0,25l Cola"
            AnlagenArtikelNummer(1) = "1001"
            AnlagenArtikelBezeichnung(2) = "0,25l Fanta"
            AnlagenArtikelNummer(2) = "1002"
            AnlagenArtikelBezeichnung(3) = "1/8 Soda"
            AnlagenArtikelNummer(3) = "1003"
            AnlagenArtikelBezeichnung(4) = "1/8 Weisswein"
            AnlagenArtikelNummer(4) = "1004"
            AnlagenArtikelBezeichnung(5) = "1/4 Spritzer"
            AnlagenArtikelNummer(5) = "1005"
            AnlagenArtikelBezeichnung(6) = "0,25l Sprite"
            AnlagenArtikelNummer(6) = "1006"

            AnlagenArtikelBezeichnung(11) = "kl. Espresso"
            AnlagenArtikelNummer(11) = "2001"
            AnlagenArtikelBezeichnung(12) = "gr. Espresso"
            AnlagenArtikelNummer(12) = "2002"
            AnlagenArtikelBezeichnung(13) = "Melange"
            AnlagenArtikelNummer(13) = "2003"
            AnlagenArtikelBezeichnung(14) = "Capuccino"
            AnlagenArtikelNummer(14) = "2004"
            AnlagenArtikelBezeichnung(15) = "H. Schoko"
            AnlagenArtikelNummer(15) = "2005"
            AnlagenArtikelBezeichnung(16) = "Heißwasser"
            AnlagenArtikelNummer(16) = "2006"

            MsgBox("Demoartikel wurden angelegt")
            SpeichereTasten()
        End If
        '-------------------------------------------

        'Beschriftung der Tasten 
        '-----------------------
        BefuelleArtikelTasten()
        '-----------------------

        'Setze Startwerte
        '----------------
        lbl_status.Text = "COM-Port: xx"
        '----------------

        'Aufhübschen :-)
        '---------------
        If My.Settings.IsVollbild = True Then
            ' Fullscreen is a borderless window at the primary screen's size; the Resize handler
            ' then centers Panel_main inside it.
            Panel_vollbild.BackgroundImage = My.Resources.btn_gruen
            FormBorderStyle = FormBorderStyle.None
            lbl_vollbild.Text = "Fenster"
            Me.Left = 0
            Me.Top = 0
            Me.Width = Screen.PrimaryScreen.Bounds.Width
            Me.Height = Screen.PrimaryScreen.Bounds.Height

        Else
            Panel_vollbild.BackgroundImage = My.Resources.btn_grau
            FormBorderStyle = FormBorderStyle.SizableToolWindow
            lbl_vollbild.Text = "Vollbild"
            Me.Left = 0
            Me.Top = 0
            Me.Width = 1024
            Me.Height = 768
        End If


        ' The Kredit layout hides the table and waiter boxes, because those values are only used
        ' when Debit records are built.
        If My.Settings.IsKredit = True Then
            'gewählt = Kredit

            Panel_DebitKredit.BackgroundImage = My.Resources.btn_rot
            Lbl_DebitKredit.Text = "Kredit"

            ComboBox_Tisch.Visible = False
            ComboBox_Kellner.Visible = False

            ZeigeOutPutListeKredit()

        Else
            'gewählt = Debit

            Panel_DebitKredit.BackgroundImage = My.Resources.btn_gruen
            Lbl_DebitKredit.Text = "Debit"

            ComboBox_Tisch.Visible = True
            ComboBox_Kellner.Visible = True

            ZeigeOutPutListe()

        End If

        ' With syncsofortstarten set, the port is opened at start-up, and a successful
        ' OeffneComPort also starts Timer1.
        If My.Settings.syncsofortstarten = True Then
            OeffneComPort()
        End If


    End Sub

    ''' <summary>
    ''' Each key label shows the name of the slot that its click passes to AddArtikel: L1-L6 map to
    ''' slots 1-6 and R1-R6 to slots 11-16. Called again after the settings dialog, so renamed
    ''' articles appear at once.
    ''' </summary>
    Public Sub BefuelleArtikelTasten()

        'Beschriftung der Tasten 
        '-----------------------
        lbl_L1.Text = AnlagenArtikelBezeichnung(1)
        lbl_L2.Text = AnlagenArtikelBezeichnung(2)
        lbl_L3.Text = AnlagenArtikelBezeichnung(3)
        lbl_L4.Text = AnlagenArtikelBezeichnung(4)
        lbl_L5.Text = AnlagenArtikelBezeichnung(5)
        lbl_L6.Text = AnlagenArtikelBezeichnung(6)
        '----------------------------------------------------------------
        lbl_R1.Text = AnlagenArtikelBezeichnung(11)
        lbl_R2.Text = AnlagenArtikelBezeichnung(12)
        lbl_R3.Text = AnlagenArtikelBezeichnung(13)
        lbl_R4.Text = AnlagenArtikelBezeichnung(14)
        lbl_R5.Text = AnlagenArtikelBezeichnung(15)
        lbl_R6.Text = AnlagenArtikelBezeichnung(16)
        '----------------------------------------------------------------
    End Sub

    Private Sub lbl_end_Click(sender As System.Object, e As System.EventArgs) Handles lbl_end.Click

        ' Polling stops first, and the short pause lets the red key and the "starten" label paint
        ' before the form closes.
        Panel_End.BackgroundImage = My.Resources.btn_rot
        lbl_end.ForeColor = Color.White
        lbl_aktiv.Text = "starten"
        Panel_aktiv.BackgroundImage = My.Resources.btn_grau
        Timer1.Enabled = False
        warte(0.2)

        Me.Close()
    End Sub

    Private Sub lbl_clear_Click(sender As System.Object, e As System.EventArgs) Handles lbl_clear.Click

        Panel_clear.BackgroundImage = My.Resources.btn_rot
        lbl_clear.ForeColor = Color.White

        lbl_Empfang.Text = ""

        ' Empties the Debit queue. Table and waiter entries are left in place because AddArtikel
        ' overwrites them whenever a position is reused.
        For i = 1 To 100
            SendeListe(i) = 0
        Next i
        AnzeigeCount = 0
        lbl_entnommeneArtikel.Text = "0 Artikel im Sendepuffer"
        Label_Sendepuffer.Text = ""

        lbl_entnommeneArtikel1.Text = "0 Artikel entnahmebereit"
        Label_Sendepuffer1.Text = ""
        ' ReDim without Preserve gives a fresh 21-element array of zeros, dropping every credit;
        ' ZeigeKreditBelegungen then redraws the list and key colours.
        ReDim AnlagenFreigabeAnzahl(20)

        ZeigeKreditBelegungen()

        warte(0.2)
        lbl_clear.ForeColor = Color.Silver
        Panel_clear.BackgroundImage = My.Resources.btn_grau
    End Sub
    ''' <summary>
    ''' Busy-waits while pumping the message loop, so the form stays responsive, but other handlers
    ''' can run during the wait. Time is measured in OLE date days, and the wait lasts
    ''' Sekunden/100000 days. For example, warte(1) waits 0.00001 day (about 0.86 s) and warte(0.2)
    ''' about 0.17 s.
    ''' </summary>
    Public Sub warte(Sekunden As Double)
        Dim sekstart As Double
        Dim sekbetrag As Double

        sekbetrag = Sekunden / 100000
        sekstart = DateTime.Now.ToOADate
        While (DateTime.Now.ToOADate < sekstart + sekbetrag)
            Application.DoEvents()
        End While
    End Sub

    Private Sub lbl_setup_Click(sender As System.Object, e As System.EventArgs) Handles lbl_setup.Click

        panel_setup.BackgroundImage = My.Resources.btn_gruen
        lbl_setup.ForeColor = Color.White


        'Stoppe Anlage
        '---------------
        Timer1.Enabled = False
        ' Polling stops and the plant shows as stopped, so no frame is handled while settings such
        ' as port or data format change in the dialog.
        lbl_status.Text = "Anlange gestoppt!"
        lbl_aktiv.Text = "starten"
        Panel_aktiv.BackgroundImage = My.Resources.btn_grau

        '-----------------------------------
        frm_Einstellungen.ShowDialog()
        '-----------------------------------

        BefuelleArtikelTasten()

        'Starte Anlage
        '----------------
        Timer1.Enabled = True
        '---------------

        lbl_setup.ForeColor = Color.Silver
        panel_setup.BackgroundImage = My.Resources.btn_grau


        ' Re-applies the mode layout in case the dialog changed IsKredit; unlike Load, neither
        ' output list is redrawn here.
        If My.Settings.IsKredit = True Then
            'gewählt = Kredit

            Panel_DebitKredit.BackgroundImage = My.Resources.btn_rot
            Lbl_DebitKredit.Text = "Kredit"

            ComboBox_Tisch.Visible = False
            ComboBox_Kellner.Visible = False


        Else
            'gewählt = Debit

            Panel_DebitKredit.BackgroundImage = My.Resources.btn_gruen
            Lbl_DebitKredit.Text = "Debit"

            ComboBox_Tisch.Visible = True
            ComboBox_Kellner.Visible = True


        End If

        ' Timer1 was enabled above, but lbl_aktiv still reads "starten", so each tick stops at its
        ' guard until this call or the start key opens the port.
        If My.Settings.syncsofortstarten = True Then
            OeffneComPort()
        End If


    End Sub



    ''' <summary>
    ''' A tap marks its key yellow and passes the slot to AddArtikel. In Debit mode, Timer1_Tick
    ''' greys all keys again on the next request; in Kredit mode, ZeigeKreditBelegungen recolours
    ''' them at once.
    ''' </summary>
    Private Sub lbl_L1_Click(sender As System.Object, e As System.EventArgs) Handles lbl_L1.Click
        Panel_L1.BackgroundImage = My.Resources.btn_gelb
        AddArtikel(1)
    End Sub

    ''' <summary>
    ''' Toggles the mode and saves it with My.Settings.Save; only the switch to Kredit redraws the
    ''' credit list and key colours.
    ''' </summary>
    Private Sub Lbl_DebitKredit_Click(sender As System.Object, e As System.EventArgs) Handles Lbl_DebitKredit.Click

        If My.Settings.IsKredit = True Then
            'aktiv = Kredit

            Panel_DebitKredit.BackgroundImage = My.Resources.btn_gruen
            Lbl_DebitKredit.Text = "Debit"
            My.Settings.IsKredit = False
            ComboBox_Tisch.Visible = True
            ComboBox_Kellner.Visible = True


        Else
            'aktiv = Debit

            Panel_DebitKredit.BackgroundImage = My.Resources.btn_rot
            Lbl_DebitKredit.Text = "Kredit"
            My.Settings.IsKredit = True
            ComboBox_Tisch.Visible = False
            ComboBox_Kellner.Visible = False

            ZeigeKreditBelegungen()

        End If

        My.Settings.Save()

    End Sub
    Private Sub lbl_L2_Click(sender As System.Object, e As System.EventArgs) Handles lbl_L2.Click
        Panel_L2.BackgroundImage = My.Resources.btn_gelb
        AddArtikel(2)
    End Sub

    Private Sub lbl_L3_Click(sender As System.Object, e As System.EventArgs) Handles lbl_L3.Click
        Panel_L3.BackgroundImage = My.Resources.btn_gelb
        AddArtikel(3)
    End Sub

    Private Sub lbl_L4_Click(sender As System.Object, e As System.EventArgs) Handles lbl_L4.Click
        Panel_L4.BackgroundImage = My.Resources.btn_gelb
        AddArtikel(4)
    End Sub

    Private Sub lbl_L5_Click(sender As System.Object, e As System.EventArgs) Handles lbl_L5.Click
        Panel_L5.BackgroundImage = My.Resources.btn_gelb
        AddArtikel(5)
    End Sub

    Private Sub lbl_L6_Click(sender As System.Object, e As System.EventArgs) Handles lbl_L6.Click
        Panel_L6.BackgroundImage = My.Resources.btn_gelb
        AddArtikel(6)
    End Sub

    Private Sub lbl_R1_Click(sender As System.Object, e As System.EventArgs) Handles lbl_R1.Click
        Panel_R1.BackgroundImage = My.Resources.btn_gelb
        AddArtikel(11)
    End Sub

    Private Sub lbl_R2_Click(sender As System.Object, e As System.EventArgs) Handles lbl_R2.Click
        Panel_R2.BackgroundImage = My.Resources.btn_gelb
        ' Unlike the other keys, R2 blocks for warte(2), about 1.7 s, and then greys its own key.
        AddArtikel(12)
        warte(2)
        Panel_R2.BackgroundImage = My.Resources.btn_grau
    End Sub

    Private Sub lbl_R3_Click(sender As System.Object, e As System.EventArgs) Handles lbl_R3.Click
        Panel_R3.BackgroundImage = My.Resources.btn_gelb
        AddArtikel(13)
    End Sub

    Private Sub lbl_R4_Click(sender As System.Object, e As System.EventArgs) Handles lbl_R4.Click
        Panel_R4.BackgroundImage = My.Resources.btn_gelb
        AddArtikel(14)
    End Sub

    Private Sub lbl_R5_Click(sender As System.Object, e As System.EventArgs) Handles lbl_R5.Click
        Panel_R5.BackgroundImage = My.Resources.btn_gelb
        AddArtikel(15)
    End Sub

    Private Sub lbl_R6_Click(sender As System.Object, e As System.EventArgs) Handles lbl_R6.Click
        Panel_R6.BackgroundImage = My.Resources.btn_gelb
        AddArtikel(16)
    End Sub

    Private Sub lbl_vollbild_Click(sender As System.Object, e As System.EventArgs) Handles lbl_vollbild.Click

        ' The setting is flipped and saved first, and then the window layout is applied from the
        ' saved value.
        If My.Settings.IsVollbild = True Then
            'aktiv = Vollbild

            My.Settings.IsVollbild = False


        Else
            'aktiv = Fenster

            My.Settings.IsVollbild = True


        End If

        My.Settings.Save()


        If My.Settings.IsVollbild = True Then
            Panel_vollbild.BackgroundImage = My.Resources.btn_gruen
            FormBorderStyle = FormBorderStyle.None
            lbl_vollbild.Text = "Fenster"
            ' Fullscreen maximizes and also sets explicit bounds at the primary screen's size;
            ' windowed mode returns to Normal at 1024x768.
            Me.WindowState = FormWindowState.Maximized
            Me.Left = 0
            Me.Top = 0
            Me.Width = Screen.PrimaryScreen.Bounds.Width
            Me.Height = Screen.PrimaryScreen.Bounds.Height

        Else
            Panel_vollbild.BackgroundImage = My.Resources.btn_grau
            FormBorderStyle = FormBorderStyle.SizableToolWindow
            lbl_vollbild.Text = "Vollbild"
            Me.WindowState = FormWindowState.Normal
            Me.Width = 1024
            Me.Height = 768

        End If

    End Sub

    ''' <summary>
    ''' Keeps the 1024x768 Panel_main centered. For example, a height of 1080 gives Top = (1080 -
    ''' 768) / 2 = 156; a width of 1024 or less pins Left at -10.
    ''' </summary>
    Private Sub frm_hauptform_Resize(sender As System.Object, e As System.EventArgs) Handles Me.Resize
        If Me.Height > 768 Then
            Panel_main.Top = CInt((Me.Height - 768) / 2)
        Else
            Panel_main.Top = 0
        End If

        If Me.Width > 1024 Then
            Panel_main.Left = CInt((Me.Width - 1024) / 2)
        Else
            Panel_main.Left = -10
        End If


    End Sub

    ''' <summary>
    ''' Writes the text unchanged with SerialPort.Write, adding no line ending; the NewLine setting
    ''' only matters for WriteLine and ReadLine.
    ''' </summary>
    Public Sub wmf_send(ByVal sendstring As String)

        SerialPort1.Write(sendstring)
        On Error GoTo 0

    End Sub
    ''' <summary>
    ''' Returns "" when nothing is waiting and one character for single-letter replies. A frame
    ''' starting with Q or q returns 12 characters, and one starting with K or S returns 9. The
    ''' remaining characters are read one at a time after a short pause. If they do not arrive
    ''' within ReadTimeout, or if anything else throws, the result is "ERROR".
    ''' </summary>
    Public Function wmf_receive() As String

        Try
            Dim a As String, i As Integer, I1 As Integer, I2 As Integer

            ' A closed port is reopened here, and on success OeffneComPort also restarts Timer1.
            If Not SerialPort1.IsOpen Then OeffneComPort()

            a = ""

            i = SerialPort1.BytesToRead
            If i = 0 Then Return ""

            ' ReadChar returns the character code as an Integer, so it is converted with Chr.
            a = Chr(SerialPort1.ReadChar)

            If a = "Q" Or a = "q" Then
                warte(0.3)
                For I1 = 1 To 11
                    a = a & Chr(SerialPort1.ReadChar)
                Next

            ElseIf a = "K" Or a = "S" Then
                warte(0.3)
                For I2 = 1 To 8
                    a = a & Chr(SerialPort1.ReadChar)
                Next
            End If

            wmf_receive = a
        Catch
            wmf_receive = "ERROR"
        End Try

        Exit Function

    End Function

    ''' <summary>
    ''' The port is closed first because SerialPort refuses changes such as PortName while open. All
    ''' settings are then applied and the port is opened. On success, Timer1 runs every 100 ms and
    ''' lbl_aktiv shows "stoppen", which Timer1_Tick reads as its running flag; on failure or an
    ''' exception, the plant shows as stopped.
    ''' </summary>
    Public Sub OeffneComPort()

        If SerialPort1.IsOpen Then SerialPort1.Close()

        With SerialPort1
            .PortName = My.Settings.comport
            .BaudRate = My.Settings.combaud
            ' Only "n" and "1" change the parity; any other setting value leaves Parity as it was.
            If My.Settings.comparitaet = "n" Then
                .Parity = IO.Ports.Parity.None
            ElseIf My.Settings.comparitaet = "1" Then
                .Parity = IO.Ports.Parity.Odd
            End If
            .DataBits = My.Settings.comdatenbits
            ' The integer setting is cast straight to the StopBits enum, so 1 gives One and 2
            ' gives Two.
            .StopBits = CType(My.Settings.comstopbits, IO.Ports.StopBits)
            .Handshake = IO.Ports.Handshake.None
            .RtsEnable = False
            ' Mono's SerialPort throws NotImplementedException on this setter; it only steers the
            ' DataReceived event, which is not used here.
            If Type.GetType("Mono.Runtime") Is Nothing Then .ReceivedBytesThreshold = 9
            .NewLine = vbCr
            ' This timeout bounds each ReadChar in wmf_receive, so a frame cut short ends in
            ' "ERROR" after at most 3000 ms per missing character.
            .ReadTimeout = 3000


        End With

        Try
            lbl_status.Text = "COM Port " & My.Settings.comport & " wird geöffnet ..."
            SerialPort1.Open()
            If Not SerialPort1.IsOpen Then
                lbl_status.Text = "COM Port " & My.Settings.comport & " konnte nicht geöffnet werden!"
                Timer1.Enabled = False
                lbl_aktiv.Text = "starten"
                lbl_aktiv.ForeColor = Color.Silver
                Panel_aktiv.BackgroundImage = My.Resources.btn_grau
            Else
                lbl_Comparameter.Text = My.Settings.comport & " / " & My.Settings.combaud.ToString & " baud / " & My.Settings.comparitaet & " / " & My.Settings.comdatenbits.ToString & " / " & My.Settings.comstopbits.ToString
                lbl_status.Text = "COM Port " & My.Settings.comport & " erfolgreich geöffnet!"
                lbl_aktiv.Text = "stoppen"
                lbl_aktiv.ForeColor = Color.White
                Panel_aktiv.BackgroundImage = My.Resources.btn_gruen

                Timer1.Interval = 100
                Timer1.Enabled = True

            End If
        Catch e As Exception
            lbl_status.Text = My.Settings.comport & ": COM Port Fehler " & e.Message
            Timer1.Enabled = False
            lbl_aktiv.Text = "starten"
            lbl_aktiv.ForeColor = Color.Silver
            Panel_aktiv.BackgroundImage = My.Resources.btn_grau
        End Try

    End Sub


    ''' <summary>
    ''' The label text is the running state: "stoppen" means running, so the click stops polling;
    ''' otherwise the click (re)opens the port, which starts polling.
    ''' </summary>
    Private Sub lbl_aktiv_Click(sender As System.Object, e As System.EventArgs) Handles lbl_aktiv.Click

        If lbl_aktiv.Text = "stoppen" Then
            'wenn aktiv -> stoppen
            Timer1.Enabled = False
            lbl_aktiv.Text = "starten"
            lbl_aktiv.ForeColor = Color.Silver
            Panel_aktiv.BackgroundImage = My.Resources.btn_grau
            lbl_status.Text = "Anlange gestoppt!"

        Else
            OeffneComPort()
        End If

    End Sub


    ''' <summary>
    ''' Handles one frame per tick. Without an open port or with the plant stopped, the tick only
    ''' shows a status. Otherwise the timer is off while the frame is processed, so the DoEvents
    ''' inside warte cannot start a nested tick. It is re-armed at the end only while lbl_aktiv
    ''' reads "stoppen".
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick

        'PROZESSOR START
        '---------------
        Dim Empfang As String
        If Not SerialPort1.IsOpen Or lbl_aktiv.Text = "starten" Then
            lbl_status.Text = "COM Port nicht geöffnet - Anlage nicht aktiv!"
            Exit Sub
        End If

        Timer1.Enabled = False
        lbl_status.Text = "Schankanlage an " & My.Settings.comport & " bereit!"
        Panel_aktiv.BackgroundImage = My.Resources.btn_gruen
        lbl_aktiv.ForeColor = Color.White

        ' More than 17 log lines means at least 18; the log stays visible for the roughly 0.86 s
        ' of warte(1) and is then emptied.
        If AnzeigeCount > 17 Then

            AnzeigeCount = 0
            warte(1)

            lbl_Empfang.Text = ""
        End If

        Empfangspuffer = wmf_receive()

        ' Dispatches on the first non-blank letter: E is a record request, Q or K a credit, q or S
        ' a credit cancellation, and F or R a reply to the last record. An empty read or any other
        ' letter does nothing this tick.
        Empfang = Strings.Left(Trim(Empfangspuffer), 1)

        ' "ERROR" (a frame cut short) starts with the request letter but is no request.
        If Empfang = "E" And Empfangspuffer <> "ERROR" Then
            lbl_Empfang.Text = lbl_Empfang.Text & "Von Kasse: >" & Empfangspuffer & "<" & vbCrLf
            AnzeigeCount = AnzeigeCount + 1

            ' A new record is built only when nothing awaits acknowledgment (cleared by "R") or
            ' when the last record was the "000000000" from an unknown data format; otherwise the
            ' held record is resent.
            If OldDatensatz = "" Or OldDatensatz = "000000000" Then

                '-------------------------------------------------
                'Prozessor
                '-------------------------------------------------

                'Wähle nächsten Artikel aus Sendeliste
                '-----------------------------------------
                Artikelnummer = "0000"
                Dim Kellner As Integer, Tisch As Integer
                ' Takes the lowest occupied queue position and frees it. Since AddArtikel appends
                ' above the highest one, articles leave in tap order, each with the waiter and
                ' table stored at tap time. On an empty queue, Artikelnummer stays "0000".
                For i = 1 To 100
                    If SendeListe(i) <> 0 Then
                        Artikelnummer = AnlagenArtikelNummer(SendeListe(i))
                        ' The record carries the waiter and table stored with the tap.
                        Kellner = SendeListeKellner(i)
                        Tisch = SendeListeTisch(i)
                        SendeListe(i) = 0
                        Exit For
                    End If
                Next i
                ZeigeOutPutListe()
                ' In Debit mode, every request greys all twelve keys, whether or not an article
                ' was found.
                If My.Settings.IsKredit = False Then
                    Panel_L1.BackgroundImage = My.Resources.btn_grau
                    Panel_L2.BackgroundImage = My.Resources.btn_grau
                    Panel_L3.BackgroundImage = My.Resources.btn_grau
                    Panel_L4.BackgroundImage = My.Resources.btn_grau
                    Panel_L5.BackgroundImage = My.Resources.btn_grau
                    Panel_L6.BackgroundImage = My.Resources.btn_grau

                    Panel_R1.BackgroundImage = My.Resources.btn_grau
                    Panel_R2.BackgroundImage = My.Resources.btn_grau
                    Panel_R3.BackgroundImage = My.Resources.btn_grau
                    Panel_R4.BackgroundImage = My.Resources.btn_grau
                    Panel_R5.BackgroundImage = My.Resources.btn_grau
                    Panel_R6.BackgroundImage = My.Resources.btn_grau

                End If
                '*******************************

                'Bediener Anmelden
                If Not IsNumeric(ComboBox_Kellner.Text) Then ComboBox_Kellner.Text = "1"
                If Not IsNumeric(ComboBox_Tisch.Text) Then ComboBox_Tisch.Text = "1"

                ' With no article taken, the record carries the waiter and table currently shown
                ' in the combo boxes, which were set to "1" above when not numeric.
                If Artikelnummer = "0000" Then
                    Kellner = CInt(ComboBox_Kellner.Text)
                    Tisch = CInt(ComboBox_Tisch.Text)
                End If

                'Datensatz prüfen (Art der Gestaltung des Datensatzes)
                '-----------------------------------------------------
                Select Case My.Settings.datenformat
                    ' Worked example for KKAAAAMMMTTT: waiter 2, article "1003" and table 5 give
                    ' "02" & "1003" & "001" & "005" = "021003001005". The quantity is the fixed
                    ' "001" in every format that has one, and the ":HHMMDDMM" formats append the
                    ' fixed text ":12121212".
                    Case "KKAAAAMMMTTT"
                        '{Bediener(KK)}{Artikelnummer(AAAA)}{Menge(MMM)}{Tisch(TTT)}
                        Datensatz = Format(Kellner, "00") & Artikelnummer & "001" & Format(Tisch, "000")
                    Case "KKAAAAMMMTTT:HHMMDDMM"
                        '{Bediener(KK)}{Artikelnummer(AAAA)}{Menge(MMM)}{Tisch(TTT)}
                        Datensatz = Format(Kellner, "00") & Artikelnummer & "001" & Format(Tisch, "000") & ":12121212"
                    Case "KKAAAATTT"
                        '{Bediener(KK)}{Artikelnummer(AAAA)}{Tisch(TTT)}
                        Datensatz = Format(Kellner, "00") & Artikelnummer & Format(Tisch, "000")
                    Case "KKAAAATTT:HHMMDDMM"
                        '{Bediener(KK)}{Artikelnummer(AAAA)}{Tisch(TTT)}
                        Datensatz = Format(Kellner, "00") & Artikelnummer & Format(Tisch, "000") & ":12121212"
                    Case "KKAAAAMMM"
                        '{Bediener(KK)}{Artikelnummer(AAAA)}{Menge(MMM)}
                        Datensatz = Format(Kellner, "00") & Artikelnummer & "001"
                    Case "KKAAAAMMM:HHMMDDMM"
                        '{Bediener(KK)}{Artikelnummer(AAAA)}{Menge(MMM)}
                        Datensatz = Format(Kellner, "00") & Artikelnummer & "001:12121212"
                    ' An unknown format yields "000000000"; the check above treats that value like
                    ' an empty hold, so the next request builds afresh.
                    Case Else
                        Datensatz = "000000000"

                End Select
                '-----------------------------------------------------

            Else
                ' Resend path: the held record is repeated unchanged, and no queue entry is
                ' consumed.
                Datensatz = OldDatensatz

            End If

            '---------------------------------------------------

            If Artikelnummer = "0000" And OldDatensatz = "" Then
                'kein neuer Datensatz vorhanden -> sende 000000000
                wmf_send("000000000")

                lbl_Empfang.Text = lbl_Empfang.Text & "Datensatz an Kasse: 000000000" & vbCrLf
                AnzeigeCount = AnzeigeCount + 1
            Else
                ' This branch sends either a new or a held record and keeps it in OldDatensatz, so
                ' each following "E" repeats it until "R" arrives. The idle "000000000" sent
                ' above, when nothing is new or held, is not kept.
                wmf_send(Datensatz)
                lbl_Empfang.Text = lbl_Empfang.Text & "Datensatz an Kasse: " & Datensatz & vbCrLf
                AnzeigeCount = AnzeigeCount + 1
                OldDatensatz = Datensatz
                Artikelnummer = "0000"
            End If
        ElseIf Empfang = "Q" Or Empfang = "K" Then

            ' A credit frame is answered after about 0.86 s. With the error box checked, the reply
            ' is "F" and nothing is booked; otherwise VerarbeiteKredit books the credit and the
            ' reply is "R".
            lbl_Empfang.Text = lbl_Empfang.Text & "Kredit von Kasse: >" & Empfangspuffer & "<" & vbCrLf
            AnzeigeCount = AnzeigeCount + 1

            warte(1)
            If CheckBox_Fehler.Checked = True Then
                lbl_Empfang.Text = lbl_Empfang.Text & "An Kasse: > F (erzwungen)" & vbCrLf
                wmf_send("F")
            Else
                VerarbeiteKredit(Empfangspuffer)
                lbl_Empfang.Text = lbl_Empfang.Text & "An Kasse: > R" & vbCrLf
                wmf_send("R")
            End If

        ElseIf Empfang = "q" Or Empfang = "S" Then

            lbl_Empfang.Text = lbl_Empfang.Text & "Kreditstorno von Kasse: >" & Empfangspuffer & "<" & vbCrLf
            AnzeigeCount = AnzeigeCount + 1

            ' A cancellation is granted only if the first slot with the matching article number
            ' holds at least the requested count; an unknown article leaves VerfuegbarerKredit
            ' False, so the reply is "f". Example: "S00021001" cancels 2 of article "1001"; with 3
            ' credited, 2 are subtracted and 1 remains.
            Dim VerfuegbarerKredit As Boolean = False, KreditArtikel As String, KreditAnzahl As Integer

            'Artikelnummer und Anzahl lesen
            If Empfang = "S" Then
                KreditArtikel = Mid(Empfangspuffer, 6, 4)
            Else
                KreditArtikel = Mid(Empfangspuffer, 9, 4)
            End If
            ' Both layouts carry the quantity in characters 2-5; the article starts at character 6
            ' for S and 9 for q, matching VerarbeiteKredit. CInt needs these four characters to be
            ' numeric.
            KreditAnzahl = CInt(Mid(Empfangspuffer, 2, 4))

            'Artikelnummer prüfen
            For i = 1 To 20
                If AnlagenArtikelNummer(i) = KreditArtikel Then
                    'Artikel gefunden
                    If AnlagenFreigabeAnzahl(i) >= KreditAnzahl Then
                        VerfuegbarerKredit = True
                    Else
                        VerfuegbarerKredit = False
                    End If
                    Exit For
                End If
            Next

            warte(1)

            If CheckBox_Fehler.Checked = True Then
                lbl_Empfang.Text = lbl_Empfang.Text & "An Kasse: > f (erzwungen)" & vbCrLf
                wmf_send("f")
            Else
                If VerfuegbarerKredit Then
                    VerarbeiteKredit(Empfangspuffer)
                    lbl_Empfang.Text = lbl_Empfang.Text & "An Kasse: > R" & vbCrLf
                    wmf_send("R")

                Else
                    lbl_Empfang.Text = lbl_Empfang.Text & "An Kasse: > f (kein Kredit vorhanden)" & vbCrLf
                    wmf_send("f")

                End If
            End If
        ElseIf Empfang = "F" Then
            ' "F" is only logged; the record is still held in OldDatensatz, so the next "E" sends
            ' it again.
            lbl_Empfang.Text = lbl_Empfang.Text & "Von Kasse: >" & Empfangspuffer & "<" & vbCrLf
            lbl_Empfang.Text = lbl_Empfang.Text & "F = erneut senden: (" & OldDatensatz & ")" & vbCrLf
            AnzeigeCount = AnzeigeCount + 1
        ElseIf Empfang = "R" Then
            ' "R" acknowledges the last record; clearing OldDatensatz lets the next "E" take a new
            ' article from the queue.
            lbl_Empfang.Text = lbl_Empfang.Text & "Von Kasse: >" & Empfangspuffer & "<" & vbCrLf
            ZeigeOutPutListe()
            AnzeigeCount = AnzeigeCount + 1
            OldDatensatz = ""
        End If


        ' Re-arms polling only while running; if a click stopped the plant during the waits above,
        ' the start key is shown grey.
        If lbl_aktiv.Text = "stoppen" Then
            Timer1.Enabled = True
        Else
            Panel_aktiv.BackgroundImage = My.Resources.btn_grau
            lbl_aktiv.ForeColor = Color.Silver
        End If

    End Sub

    ''' <summary>
    ''' In Kredit mode, a tap uses one credit of the slot and never goes below zero. In Debit mode,
    ''' the tap is appended after the highest occupied position. For example, if positions 3 and 4
    ''' are filled because 1 and 2 were sent, the tap goes to 5. An empty queue starts at 1. While
    ''' position 100 is filled, taps are refused with a message even if lower positions are free.
    ''' </summary>
    Public Sub AddArtikel(Nummer As Integer)

        Dim paketgefunden As Boolean

        If My.Settings.IsKredit = True Then

            If AnlagenFreigabeAnzahl(Nummer) > 0 Then
                AnlagenFreigabeAnzahl(Nummer) -= 1
            End If

            ZeigeKreditBelegungen()

        Else

            paketgefunden = False
            ' As in the tick, the boxes fall back to "1" for the CInt calls below.
            If Not IsNumeric(ComboBox_Kellner.Text) Then ComboBox_Kellner.Text = "1"
            If Not IsNumeric(ComboBox_Tisch.Text) Then ComboBox_Tisch.Text = "1"
            ' Scanning downward finds the highest occupied position, so queue order follows tap
            ' order.
            For i = 100 To 1 Step -1
                If SendeListe(i) <> 0 Then
                    paketgefunden = True
                    If i = 100 Then
                        MsgBox("Puffer bitte zuerst abarbeiten lassen!")
                        Exit For
                    End If
                    SendeListe(i + 1) = Nummer
                    SendeListeTisch(i + 1) = CInt(ComboBox_Tisch.Text)
                    SendeListeKellner(i + 1) = CInt(ComboBox_Kellner.Text)
                    Exit For
                End If
            Next i

            If paketgefunden = False Then
                SendeListe(1) = Nummer
                SendeListeTisch(1) = CInt(ComboBox_Tisch.Text)
                SendeListeKellner(1) = CInt(ComboBox_Kellner.Text)
            End If
            ZeigeOutPutListe()

        End If

    End Sub
    ''' <summary>
    ''' Lists each pending queue entry as waiter, table, fixed "M000", article number and name; for
    ''' example, waiter 2, table 5 and slot 3 of the demo set give "K02 T005 M000 A1003 1/8 Soda".
    ''' </summary>
    Public Sub ZeigeOutPutListe()

        Label4.Text = "ENTNOMMENE  ARTIKEL"
        Dim Count As Integer = 0
        Label_Sendepuffer.Text = ""
        For i = 1 To 100
            If SendeListe(i) <> 0 Then
                Count = Count + 1
                Label_Sendepuffer.Text = Label_Sendepuffer.Text & "K" & Format(SendeListeKellner(i), "00") & " T" & Format(SendeListeTisch(i), "000") & " M000 A" & AnlagenArtikelNummer(SendeListe(i)) & " " & AnlagenArtikelBezeichnung(SendeListe(i)) & vbCrLf
            End If

        Next i


        lbl_entnommeneArtikel.Text = Count.ToString & " Artikel im Sendepuffer"


    End Sub

    ''' <summary>
    ''' Count adds up quantities, not lines: 3 credits in slot 1 and 2 in slot 11 show "5 Artikel
    ''' entnahmebereit".
    ''' </summary>
    Public Sub ZeigeOutPutListeKredit()

        Label41.Text = "ARTIKEL KREDITE"
        Dim Count As Integer = 0
        Label_Sendepuffer1.Text = ""
        For i = 1 To 20
            If AnlagenFreigabeAnzahl(i) <> 0 Then
                Count = Count + AnlagenFreigabeAnzahl(i)
                Label_Sendepuffer1.Text = Label_Sendepuffer1.Text & Format(AnlagenFreigabeAnzahl(i), "00") & "x " & AnlagenArtikelNummer(i) & " " & AnlagenArtikelBezeichnung(i) & vbCrLf

            End If

        Next i


        lbl_entnommeneArtikel1.Text = Count.ToString & " Artikel entnahmebereit"


    End Sub

    ''' <summary>
    ''' Q and K add the quantity, while q and S subtract it. The quantity comes from characters 2-5,
    ''' and the article from characters 9-12 for Q and q or 6-9 for K and S. For example,
    ''' "K00021001" adds 2 to article "1001". Every slot whose number matches receives the amount.
    ''' </summary>
    Public Sub VerarbeiteKredit(DS As String)
        'Kredit-Datensatz - verarbeitet die Kredite in Array

        Dim tmpArtikelNummer As String = "0000", tmpKreditMenge As Integer

        Dim Kopfzeichen As String = Strings.Left(DS, 1)

        If Kopfzeichen = "Q" Then
            tmpArtikelNummer = Mid(DS, 9, 4)
            tmpKreditMenge = CInt(Mid(DS, 2, 4))
        ElseIf Kopfzeichen = "K" Then
            tmpKreditMenge = CInt(Mid(DS, 2, 4))
            tmpArtikelNummer = Mid(DS, 6, 4)
        ElseIf Kopfzeichen = "q" Then
            tmpArtikelNummer = Mid(DS, 9, 4)
            tmpKreditMenge = CInt(Mid(DS, 2, 4))
            tmpKreditMenge = tmpKreditMenge * -1
        ElseIf Kopfzeichen = "S" Then
            tmpArtikelNummer = Mid(DS, 6, 4)
            tmpKreditMenge = CInt(Mid(DS, 2, 4))
            tmpKreditMenge = tmpKreditMenge * -1
        End If

        For i = 1 To 20
            If AnlagenArtikelNummer(i) = tmpArtikelNummer Then
                AnlagenFreigabeAnzahl(i) += tmpKreditMenge
            End If
        Next


        ZeigeKreditBelegungen()

    End Sub

    ''' <summary>
    ''' All twelve keys are greyed and then turned green where their slot has credit above zero;
    ''' slots 7-10 and 17-20 have no key.
    ''' </summary>
    Public Sub ZeigeKreditBelegungen()

        ZeigeOutPutListeKredit()

        'Einlesen der vorhandenen Kredite und Umfärbung der Tasten
        Panel_L1.BackgroundImage = My.Resources.btn_grau
        Panel_L2.BackgroundImage = My.Resources.btn_grau
        Panel_L3.BackgroundImage = My.Resources.btn_grau
        Panel_L4.BackgroundImage = My.Resources.btn_grau
        Panel_L5.BackgroundImage = My.Resources.btn_grau
        Panel_L6.BackgroundImage = My.Resources.btn_grau

        Panel_R1.BackgroundImage = My.Resources.btn_grau
        Panel_R2.BackgroundImage = My.Resources.btn_grau
        Panel_R3.BackgroundImage = My.Resources.btn_grau
        Panel_R4.BackgroundImage = My.Resources.btn_grau
        Panel_R5.BackgroundImage = My.Resources.btn_grau
        Panel_R6.BackgroundImage = My.Resources.btn_grau

        If AnlagenFreigabeAnzahl(1) > 0 Then Panel_L1.BackgroundImage = My.Resources.btn_gruen
        If AnlagenFreigabeAnzahl(2) > 0 Then Panel_L2.BackgroundImage = My.Resources.btn_gruen
        If AnlagenFreigabeAnzahl(3) > 0 Then Panel_L3.BackgroundImage = My.Resources.btn_gruen
        If AnlagenFreigabeAnzahl(4) > 0 Then Panel_L4.BackgroundImage = My.Resources.btn_gruen
        If AnlagenFreigabeAnzahl(5) > 0 Then Panel_L5.BackgroundImage = My.Resources.btn_gruen
        If AnlagenFreigabeAnzahl(6) > 0 Then Panel_L6.BackgroundImage = My.Resources.btn_gruen

        If AnlagenFreigabeAnzahl(11) > 0 Then Panel_R1.BackgroundImage = My.Resources.btn_gruen
        If AnlagenFreigabeAnzahl(12) > 0 Then Panel_R2.BackgroundImage = My.Resources.btn_gruen
        If AnlagenFreigabeAnzahl(13) > 0 Then Panel_R3.BackgroundImage = My.Resources.btn_gruen
        If AnlagenFreigabeAnzahl(14) > 0 Then Panel_R4.BackgroundImage = My.Resources.btn_gruen
        If AnlagenFreigabeAnzahl(15) > 0 Then Panel_R5.BackgroundImage = My.Resources.btn_gruen
        If AnlagenFreigabeAnzahl(16) > 0 Then Panel_R6.BackgroundImage = My.Resources.btn_gruen

    End Sub

    ''' <summary>
    ''' ReDim empties both tables first, so a missing or unreadable file leaves Nothing entries,
    ''' which Load treats as no articles.
    ''' </summary>
    Public Sub LadeTasten()

        ReDim AnlagenArtikelBezeichnung(20)
        ReDim AnlagenArtikelNummer(20)

        ArrayRead("AnlageArtikelBezeichnung.dat", AnlagenArtikelBezeichnung)
        ArrayRead("AnlagenArtikelNummer.dat", AnlagenArtikelNummer)

    End Sub

    ''' <summary>
    ''' Both files use relative names, so they are written to the current working directory, the
    ''' same place LadeTasten reads from.
    ''' </summary>
    Public Sub SpeichereTasten()

        ArraySave("AnlageArtikelBezeichnung.dat", AnlagenArtikelBezeichnung)
        ArraySave("AnlagenArtikelNummer.dat", AnlagenArtikelNummer)

    End Sub
    ''' <summary>
    ''' Serializes arr with BinaryFormatter into a newly created or truncated file. Any exception is
    ''' swallowed and yields False. The stream is closed in Finally on both paths, so an error after
    ''' creation can leave a partly written file.
    ''' </summary>
    Public Function ArraySave(Filename As String, ByVal arr As Object) As Boolean


        Dim output As System.IO.FileStream = Nothing

        'Datei überschreiben (Vorsicht!)
        ArraySave = False

        Try
            'Datei anlegen oder vorhandene Datei überschreiben

            output = New System.IO.FileStream(Filename, System.IO.FileMode.Create, System.IO.FileAccess.Write)

            'Serializieren und Speichern des Array
            Dim binaryFormat As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
            binaryFormat.Serialize(output, arr)
            ArraySave = True

        Catch e As System.Exception
            'wenn nicht erfolgreich, Array-Speichern nicht möglich
        Finally
            If Not IsNothing(output) Then output.Close()
        End Try
    End Function

    ''' <summary>
    ''' If the file is missing or deserialization throws, including when the binder rejects a type,
    ''' the function returns False and arr is not changed. On success, arr is replaced by the
    ''' deserialized object, so the array's length comes from the file rather than from an earlier
    ''' ReDim.
    ''' </summary>
    Public Function ArrayRead(Filename As String, ByRef arr As Object) As Boolean
        ''
        '' Einlesen eines Array (generell)
        '' Eingabe: Filename als String
        ''          Arr (irgendein Array)
        '' Ausgabe: true oder false
        '' Hier als Funktion, so kann direkt bei der Verwendung
        '' eine Abfrage erfolgen, ob es Funktioniert hat
        ''
        '' Übergeben muss das Array allerdings "ByRef" sein, da sonst nur
        '' eine Kopie an die Funktion übergeben wird und das übergebene 
        '' Array unverändert bleibt.
        ''


        'Rückgabevariable der Funktion
        ArrayRead = False
        'Existiert die Datei?
        If System.IO.File.Exists(Filename) Then
            Dim input As System.IO.FileStream = Nothing

            Try
                input = New System.IO.FileStream(Filename, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                'Deserialisieren und Einlesen
                Dim binaryFormat As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
                ' The binder restricts what the stream may instantiate to strings and string
                ' arrays.
                binaryFormat.Binder = New StringArrayBinder()
                arr = binaryFormat.Deserialize(input)
                ArrayRead = True
            Catch e As System.Exception
                'nicht erfolgreich
            Finally
                'Einlesen fertig. Datei schliessen.
                If Not IsNothing(input) Then input.Close()
            End Try
        End If
    End Function

    'Lässt beim Einlesen nur String-Arrays zu
    Private Class StringArrayBinder
        Inherits System.Runtime.Serialization.SerializationBinder

        ''' <summary>
        ''' Matches only the full names of String() and String, and resolves them without using
        ''' assemblyName; any other type name throws SerializationException, which ArrayRead turns
        ''' into False.
        ''' </summary>
        Public Overrides Function BindToType(assemblyName As String, typeName As String) As Type
            If typeName = GetType(String()).FullName OrElse typeName = GetType(String).FullName Then
                Return Type.GetType(typeName)
            End If
            Throw New System.Runtime.Serialization.SerializationException("Unerwarteter Typ: " & typeName)
        End Function
    End Class

End Class
