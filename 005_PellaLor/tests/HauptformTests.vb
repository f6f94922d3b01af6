<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

' The serial link of stubs/serial (socat) in a fresh working folder: COM1 is the simulator's end,
' COM2 the register's. The test run needs LD_PRELOAD=<repo>/stubs/serial/ptyshim.so.
Public Class Leitung
    Implements IDisposable
    ''' <summary>
    ''' The process id keeps runs in separate processes apart, and Dispose deletes the whole folder.
    ''' </summary>
    Public ReadOnly Ordner As String = Path.Combine(Path.GetTempPath(), "PellaLor.Tests." & Process.GetCurrentProcess().Id)
    Public ReadOnly Kasse As SerialPort

    Public Sub New()
        ' Prefixing "" turns a missing variable into an empty string, so the check fails with this
        ' message rather than a null error.
        If Not ("" & Environment.GetEnvironmentVariable("LD_PRELOAD")).Contains("ptyshim.so") Then
            Throw New InvalidOperationException("LD_PRELOAD=<repo>/stubs/serial/ptyshim.so fehlt")
        End If
        Dim wurzel = AppDomain.CurrentDomain.BaseDirectory
        Do Until File.Exists(Path.Combine(wurzel, "stubs/serial/link.sh"))
            wurzel = Path.GetDirectoryName(wurzel.TrimEnd("/"c))
        Loop
        ' The script gets the folder as its only argument. The code after it relies on it leaving
        ' COM2 to open and socat.pid for Dispose.
        Process.Start("sh", Path.Combine(wurzel, "stubs/serial/link.sh") & " " & Ordner).WaitForExit()
        ' The form's .dat files and the port name COM1 are relative, so this working directory
        ' makes them resolve inside the folder.
        Environment.CurrentDirectory = Ordner
        Kasse = New SerialPort(Path.Combine(Ordner, "COM2"))
        Kasse.Open()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The port is closed before socat is killed, and the folder is deleted last.
        Forms.frm_hauptform = Nothing
        Kasse.Close()
        Process.GetProcessById(CInt(File.ReadAllText(Path.Combine(Ordner, "socat.pid")))).Kill()
        Directory.Delete(Ordner, True)
    End Sub
End Class

' One test per job of the simulator, then the rules they rest on.
Public Class HauptformTests
    Implements IClassFixture(Of Leitung)
    Private ReadOnly Kasse As SerialPort

    Public Sub New(l As Leitung)
        Kasse = l.Kasse
        Kasse.DiscardInBuffer()
    End Sub

    ' A fresh main form on saved articles (so no demo message box), port COM1 not yet open.
    Private Shared Function Starte(Optional kredit As Boolean = False, Optional oeffnen As Boolean = False) As frm_hauptform
        ' Clearing the default instance makes the next Forms.frm_hauptform read create a fresh
        ' form. The settings are set first so that form starts from known values.
        Forms.frm_hauptform = Nothing
        Settings.IsKredit = kredit : Settings.IsVollbild = False : Settings.syncsofortstarten = False
        Settings.datenformat = "KKAAAAMMMTTT" : Settings.comport = "COM1" : Settings.combaud = 9600
        Settings.comparitaet = "n" : Settings.comdatenbits = 8 : Settings.comstopbits = 1
        ' Keys 1, 2, 3 and 11 are filled: key i gets "Artikel i" and number 1000 + i, so key 1
        ' books 1001 and key 11 books 1011.
        Dim namen(20) As String, nummern(20) As String
        For Each i In {1, 2, 3, 11}
            namen(i) = "Artikel " & i : nummern(i) = (1000 + i).ToString()
        Next
        Dim f = Forms.frm_hauptform
        f.ArraySave("AnlageArtikelBezeichnung.dat", namen)
        f.ArraySave("AnlagenArtikelNummer.dat", nummern)
        f.Show()
        If oeffnen Then Klick(f.lbl_aktiv) : f.SerialPort1.DiscardInBuffer()
        Return f
    End Function

    ''' <summary>
    ''' Labels have no PerformClick, so the protected OnClick is invoked by reflection to raise
    ''' Click as a user click would.
    ''' </summary>
    Private Shared Sub Klick(c As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Runs the message loop in 10 ms steps until the condition holds or time runs out. On timeout
    ''' it returns silently and leaves the failure to the caller's assert.
    ''' </summary>
    Private Shared Sub Pumpe(bis As Func(Of Boolean), Optional sekunden As Double = 10)
        Dim ende = Now.AddSeconds(sekunden)
        Do Until bis() OrElse Now > ende
            Application.DoEvents() : Threading.Thread.Sleep(10)
        Loop
    End Sub

    ' The register's side: sends a frame and returns the simulator's answer.
    Private Function Frage(frame As String) As String
        Kasse.Write(frame)
        ' Waits up to 10 s for the first byte, then 0.2 s more so the rest of the answer arrives
        ' before everything buffered is read.
        Pumpe(Function() Kasse.BytesToRead > 0)
        Pumpe(Function() False, 0.2)
        Return Kasse.ReadExisting()
    End Function

    <Fact> Public Sub Artikel_werden_gespeichert_und_beim_Start_geladen()
        Dim f = Starte()
        Assert.Equal("Artikel 1", f.lbl_L1.Text)
        Assert.Equal("Artikel 11", f.lbl_R1.Text)
        ' Deleting only the numbers file and reloading keeps the names but empties the numbers.
        ' VB's = treats Nothing and "" as equal, so either passes.
        f.AnlagenArtikelBezeichnung(2) = "Bier" : f.SpeichereTasten()
        File.Delete("AnlagenArtikelNummer.dat")
        f.LadeTasten()
        Assert.Equal("Bier", f.AnlagenArtikelBezeichnung(2))
        Assert.True(f.AnlagenArtikelNummer(1) = "")
    End Sub

    <Fact> Public Sub Artikeltasten_buchen_im_Debit_und_nehmen_Kredit_im_Kreditmodus()
        Dim f = Starte()
        ' Keys 1 and 11 queue in slots 1 and 2, while slot 3 stays 0. With the table box empty,
        ' the entry records table 1.
        f.ComboBox_Tisch.Text = ""
        Klick(f.lbl_L1) : Klick(f.lbl_R1)
        Assert.Equal({1, 11, 0}, f.SendeListe.Skip(1).Take(3))
        Assert.Equal(1, f.SendeListeTisch(1))
        Assert.Equal("2 Artikel im Sendepuffer", f.lbl_entnommeneArtikel.Text)
        f = Starte(kredit:=True)
        ' With one release for key 1, the first click uses it and the second finds none. Credit
        ' mode puts nothing in the send list.
        f.AnlagenFreigabeAnzahl(1) = 1
        Klick(f.lbl_L1) : Klick(f.lbl_L1)
        Assert.Equal(0, f.AnlagenFreigabeAnzahl(1))
        Assert.Equal(0, f.SendeListe(1))
    End Sub

    <Fact> Public Sub DebitKredit_wechselt_und_wird_gespeichert()
        Dim f = Starte()
        Klick(f.Lbl_DebitKredit)
        Settings.Reload()
        Assert.True(Settings.IsKredit)
        Assert.Equal("Kredit", f.Lbl_DebitKredit.Text)
        Klick(f.Lbl_DebitKredit)
        Settings.Reload()
        Assert.False(Settings.IsKredit)
        Assert.True(f.ComboBox_Tisch.Visible)
    End Sub

    <Fact> Public Sub Vollbild_und_Fenster()
        Dim f = Starte()
        Klick(f.lbl_vollbild)
        Assert.Equal(FormBorderStyle.None, f.FormBorderStyle)
        Assert.Equal("Fenster", f.lbl_vollbild.Text)
        Settings.Reload()
        Assert.True(Settings.IsVollbild)
        Klick(f.lbl_vollbild)
        Assert.Equal(FormBorderStyle.SizableToolWindow, f.FormBorderStyle)
        Assert.Equal("Vollbild", f.lbl_vollbild.Text)
    End Sub

    <Fact> Public Sub Clear_leert_Sendepuffer_und_Kredite()
        Dim f = Starte()
        Klick(f.lbl_L2) : f.AnlagenFreigabeAnzahl(3) = 4
        Klick(f.lbl_clear)
        Assert.All(f.SendeListe, Sub(x) Assert.Equal(0, x))
        Assert.Equal(0, f.AnlagenFreigabeAnzahl(3))
        Assert.Equal("0 Artikel im Sendepuffer", f.lbl_entnommeneArtikel.Text)
    End Sub

    <Fact> Public Sub Einstellungen_werden_gespeichert_und_starten_den_Port()
        Dim f = Starte()
        Forms.frm_Einstellungen = Nothing
        ' Klick returns only after the setup dialog has been handled. A 50 ms timer therefore
        ' fills in its fields once it is visible and presses btn_beenden.
        Dim e = Forms.frm_Einstellungen, t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               If Not e.Visible Then Return
                               t.Stop()
                               e.ComboBox_com.Text = "COM1" : e.ComboBox_baud.Text = "2400"
                               e.ComboBox_Paritaet.Text = "1" : e.ComboBox_Stopbits.Text = "2"
                               e.ComboBox_Datenformat.Text = "KKAAAATTT" : e.CheckBox_autostart.Checked = True
                               e.RadioButton_kredit.Checked = True : e.LN1.Text = "3001" : e.LA1.Text = "Bier"
                               e.btn_beenden.PerformClick()
                           End Sub
        t.Start()
        Klick(f.lbl_setup)
        Settings.Reload()
        ' Data bits stay 8 because the dialog leaves them alone. Parity text "1" reaches the port
        ' as Parity.Odd, and autostart opens it, hence "stoppen".
        Assert.Equal({"COM1", "2400", "1", "8", "2", "KKAAAATTT", "True", "True"},
                     {Settings.comport, Settings.combaud, Settings.comparitaet, Settings.comdatenbits, Settings.comstopbits, Settings.datenformat, Settings.syncsofortstarten, Settings.IsKredit}.Select(Function(x) x.ToString()))
        Assert.Equal("Bier", f.lbl_L1.Text)
        f.LadeTasten()
        Assert.Equal("3001", f.AnlagenArtikelNummer(1))
        Assert.Equal("stoppen", f.lbl_aktiv.Text)
        Assert.Equal(Parity.Odd, f.SerialPort1.Parity)
    End Sub

    <Fact> Public Sub ComPort_starten_stoppen_und_Fehler_zeigen()
        Dim f = Starte(oeffnen:=True)
        Assert.True(f.SerialPort1.IsOpen)
        Assert.Equal("stoppen", f.lbl_aktiv.Text)
        Klick(f.lbl_aktiv)
        Assert.Equal("starten", f.lbl_aktiv.Text)
        Assert.Equal("Anlange gestoppt!", f.lbl_status.Text)
        ' No COM7 exists in the working folder, so starting fails, the status names the port, and
        ' the label stays "starten".
        Settings.comport = "COM7"
        Klick(f.lbl_aktiv)
        Assert.StartsWith("COM7: COM Port Fehler", f.lbl_status.Text)
        Assert.Equal("starten", f.lbl_aktiv.Text)
    End Sub

    <Fact> Public Sub Abfrage_E_sendet_Datensatz_R_loescht_F_wiederholt()
        Dim f = Starte(oeffnen:=True)
        ' An empty queue answers nine zeros. With keys 1 and 2 queued, E sends 01, 1001, 001, 001
        ' in the KKAAAAMMMTTT layout. F repeats the last record, and R drops it so that E moves on
        ' to 1002.
        Assert.Equal("000000000", Frage("E"))
        Klick(f.lbl_L1) : Klick(f.lbl_L2)
        Assert.Equal("011001001001", Frage("E"))
        Assert.Equal("011001001001", Frage("FE"))
        Assert.Equal("011002001001", Frage("RE"))
        Assert.Equal("000000000", Frage("RE"))
    End Sub

    <Fact> Public Sub Kredite_QK_gebucht_Storno_qS_oder_f_und_Fehlerhaken_erzwingt_Ff()
        Dim f = Starte(kredit:=True, oeffnen:=True)
        ' A frame is the head letter, a four-digit count and the article number, with three more
        ' digits after the count for Q and q. K adds 3 to key 1 and Q adds 2 to key 2. S takes 1
        ' from key 1, leaving 2, and q asking 3 of key 2's 2 is answered f and changes nothing.
        Assert.Equal("R", Frage("K00031001"))
        Assert.Equal("R", Frage("Q00020051002"))
        Assert.Equal("R", Frage("S00011001"))
        Assert.Equal("f", Frage("q00030051002"))
        Assert.Equal({2, 2}, {f.AnlagenFreigabeAnzahl(1), f.AnlagenFreigabeAnzahl(2)})
        ' With the error box ticked, K is answered F and q f, and neither count moves.
        f.CheckBox_Fehler.Checked = True
        Assert.Equal("F", Frage("K00011001"))
        Assert.Equal("f", Frage("q00010051002"))
        Assert.Equal({2, 2}, {f.AnlagenFreigabeAnzahl(1), f.AnlagenFreigabeAnzahl(2)})
    End Sub

    <Fact> Public Sub End_schliesst_Form_und_Port()
        Dim f = Starte(oeffnen:=True)
        Dim port = f.SerialPort1
        Klick(f.lbl_end)
        Assert.True(f.IsDisposed)
        Assert.False(port.IsOpen)
    End Sub

    <Fact> Public Sub Datensatz_je_Datenformat()
        Dim f = Starte(oeffnen:=True)
        For Each fall In {"KKAAAAMMMTTT=161001001222", "KKAAAAMMMTTT:HHMMDDMM=161001001222:12121212",
                          "KKAAAATTT=161001222", "KKAAAATTT:HHMMDDMM=161001222:12121212", "KKAAAAMMM=161001001",
                          "KKAAAAMMM:HHMMDDMM=161001001:12121212", "Debit:=000000000"}
            ' Waiter 16 and table 222 are captured when the article is added, and changing the
            ' boxes to 3 and 4 afterwards does not alter the record. The format "Debit:" yields
            ' the same nine zeros as an empty queue.
            Settings.datenformat = fall.Split("="c)(0)
            f.ComboBox_Kellner.Text = "16" : f.ComboBox_Tisch.Text = "222"
            f.AddArtikel(1)
            f.ComboBox_Kellner.Text = "3" : f.ComboBox_Tisch.Text = "4"
            Assert.Equal(fall.Split("="c)(1), Frage("E"))
            ' R clears the record, and waiting for OldDatensatz to empty keeps it out of the next
            ' case.
            Kasse.Write("R") : Pumpe(Function() f.OldDatensatz = "")
        Next
    End Sub

    <Fact> Public Sub Abgebrochener_Rahmen_sendet_keinen_Datensatz()
        Dim f = Starte(oeffnen:=True)
        f.AddArtikel(1)
        ' A frame cut off after the count gets no answer within 5 s, and the queued item stays.
        Kasse.Write("K0003")
        Pumpe(Function() Kasse.BytesToRead > 0, 5)
        Assert.Equal(0, Kasse.BytesToRead)
        Assert.Equal(1, f.SendeListe(1))
    End Sub

    <Fact> Public Sub Warteschlange_aelteste_zuerst_neue_hinter_die_letzte_belegte()
        Dim f = Starte(oeffnen:=True)
        ' After E the sent item leaves slot 1, which stays 0. Article 3 goes behind the last
        ' occupied slot, into slot 3, and RE then sends the queue in order.
        f.AddArtikel(1) : f.AddArtikel(2)
        Assert.Equal("011001001001", Frage("E"))
        f.AddArtikel(3)
        Assert.Equal({0, 2, 3}, f.SendeListe.Skip(1).Take(3))
        Assert.Equal("011002001001", Frage("RE"))
        Assert.Equal("011003001001", Frage("RE"))
    End Sub

    <Fact> Public Sub Kreditrechnung_je_Kopfzeichen_fuer_alle_Tasten_der_Nummer()
        Dim f = Starte(kredit:=True)
        ' Key 11 shares key 1's number, so every command changes both counts: 3, then 5, then 4. S
        ' 4 brings them to 0, and the X frame leaves them there.
        f.AnlagenArtikelNummer(11) = "1001"
        f.VerarbeiteKredit("K00031001")
        f.VerarbeiteKredit("Q00020071001")
        f.VerarbeiteKredit("q00010071001")
        Assert.Equal({4, 4}, {f.AnlagenFreigabeAnzahl(1), f.AnlagenFreigabeAnzahl(11)})
        f.VerarbeiteKredit("S00041001")
        f.VerarbeiteKredit("X00091001")
        Assert.Equal({0, 0}, {f.AnlagenFreigabeAnzahl(1), f.AnlagenFreigabeAnzahl(11)})
        Assert.Equal("0 Artikel entnahmebereit", f.lbl_entnommeneArtikel1.Text)
    End Sub

    <Fact> Public Sub Einlesen_laesst_nur_String_Arrays_zu()
        Dim f = Starte()
        ' A saved List is refused with False and arr keeps its old contents. A saved String array
        ' returns True and replaces them.
        Dim arr As Object = New String() {"a"}
        f.ArraySave("Liste.dat", New List(Of String) From {"b"})
        Assert.False(f.ArrayRead("Liste.dat", arr))
        Assert.Equal(New String() {"a"}, arr)
        f.ArraySave("Texte.dat", New String() {"x", "y"})
        Assert.True(f.ArrayRead("Texte.dat", arr))
        Assert.Equal(New String() {"x", "y"}, arr)
    End Sub
End Class
