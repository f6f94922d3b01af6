' The jobs of 001's main form, the tests playing the dispenser at the other end of the serial link.
Public Class HauptformTests
    Implements IClassFixture(Of Leitung), IDisposable
    ''' <summary>
    ''' One link for the whole class through IClassFixture, so socat and the dispenser's end of the
    ''' line are shared by every test here.
    ''' </summary>
    ReadOnly Leitung As Leitung
    ReadOnly Daten As String
    ReadOnly Schankanlage As String
    ReadOnly Form As frm_Hauptform

    Public Sub New(Leitung As Leitung)
        Me.Leitung = Leitung
        Daten = NeuerDatenordner()
        Schankanlage = Path.Combine(Daten, "Schankanlage.mdb")
        Einstellungen.comport = "COM2"
        Einstellungen.combaud = 2400
        Einstellungen.comparitaet = "n"
        Einstellungen.comdatenbits = 8
        Einstellungen.comstopbits = 1
        Einstellungen.datenformat = "KKAAAAMMMTTT"
        Einstellungen.kreditkellnerbezogen = True
        Einstellungen.syncsofortstarten = False
        Einstellungen.minimiert = False
        Einstellungen.timerintervall = 1000
        ' Each test gets a freshly shown main form, its port opened and the same serial and format
        ' settings as set above.
        Form = Hauptform()
        Form.OeffneComPort()
        ' Cleared so that a tick reads dispenser records without starting a credit round; tests
        ' that want a round set it again before Takt.
        Form.SendKreditBit = False
        ' Drains bytes still waiting on the dispenser end, from this or an earlier test, so each
        ' later Empfangen sees only what this test caused.
        Leitung.Empfangen()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        PririLor.My.MyProject.Forms.frm_Hauptform = Nothing
        Directory.Delete(Daten, True)
    End Sub

    ''' <summary>
    ''' Non-credit rows only, which are the bookings made from dispenser records, each as the listed
    ''' columns joined by "|".
    ''' </summary>
    Function Buchungen() As List(Of String)
        Return Zeilen(Schankanlage, "SELECT * FROM Schankanlage WHERE kredit = FALSE", "PLU", "SchankanlagenPLU", "Menge", "Tisch", "BedienerName", "BedienerNummer", "verarbeitet")
    End Function

    ''' <summary>
    ''' Inserts an unprocessed credit row for article 101 and dispenser number 1001 by operator 1.
    ''' Passing DBNull.Value as Tisch gives a row with an empty table.
    ''' </summary>
    Sub Kredit(Menge As Integer, Optional Tisch As Object = 5)
        Ausfuehren(Schankanlage, "INSERT INTO Schankanlage (Datum, PLU, SchankanlagenPLU, Menge, Tisch, BedienerName, BedienerNummer, verarbeitet, kredit) VALUES (?, '101', 1001, ?, ?, 'Anna', 1, FALSE, TRUE)", Now.ToString(), Menge, Tisch)
    End Sub

    ''' <summary>
    ''' The verarbeitet flags of the credit rows, in the order the database returns them.
    ''' </summary>
    Function Verarbeitet() As List(Of String)
        Return Zeilen(Schankanlage, "SELECT * FROM Schankanlage WHERE kredit = TRUE", "verarbeitet")
    End Function

    Function Liste() As String
        ' The status list's lines joined with line feeds, for Contains checks.
        Return String.Join(vbLf, Form.ListBox_Status.Items.Cast(Of Object))
    End Function

    <Fact>
    Sub Start_und_Stopp_oeffnen_und_schliessen_den_Port()
        Form.btn_Start.PerformClick()
        Assert.True(Form.SerialPort1.IsOpen)
        Assert.True(Form.Timer1.Enabled)
        Assert.Equal("Synchronisation stoppen", Form.btn_Start.Text)
        Form.btn_Start.PerformClick()
        Assert.False(Form.SerialPort1.IsOpen)
        Assert.Equal("Synchronisation starten", Form.btn_Start.Text)
        Assert.Equal("Dienst gestoppt!", Form.lbl_Aktion.Text)
    End Sub

    <Fact>
    Sub Ein_Port_der_nicht_aufgeht_zeigt_COM_Port_nicht_aktiv()
        Einstellungen.comport = "COM9"
        Form.btn_Start.PerformClick()
        Takt(Form)
        Assert.Equal("COM Port nicht aktiv!", Form.lbl_Aktion.Text)
        Assert.Equal("Synchronisation starten", Form.btn_Start.Text)
    End Sub

    <Fact>
    Sub Autostart_startet_die_Synchronisation_beim_Start()
        Einstellungen.syncsofortstarten = True
        ' A second default instance whose Load runs with syncsofortstarten set, so it opens the
        ' port without a click.
        Dim Neu As frm_Hauptform = Hauptform()
        Assert.True(Neu.SerialPort1.IsOpen)
        Assert.Equal("Synchronisation stoppen", Neu.btn_Start.Text)
    End Sub

    ' The dispenser's record is confirmed with R, matched to the article by its comma-separated
    ' dispenser numbers ("2001, 2002") and stored with the operator's name and the negated quantity.
    <Theory>
    <InlineData("KKAAAAMMMTTT", "022002003007", "-3|7")>
    <InlineData("KKAAAAMMMTTT:HHMMDDMM", "022002003007:12121212", "-3|7")>
    <InlineData("KKAAAATTT", "022002007", "-1|7")>
    <InlineData("KKAAAATTT:HHMMDDMM", "022002007:12121212", "-1|7")>
    <InlineData("KKAAAAMMM", "022002003", "-3|0")>
    <InlineData("KKAAAAMMM:HHMMDDMM", "022002003:12121212", "-3|0")>
    Sub Ein_Datensatz_jedes_Formats_wird_bestaetigt_und_gebucht(Format As String, Satz As String, MengeTisch As String)
        ' Traced for "KKAAAAMMMTTT" and "022002003007": operator 02, dispenser number 2002,
        ' quantity 003 stored as -3, table 007. Formats without TTT give table 0, and those
        ' without MMM give quantity -1.
        Einstellungen.datenformat = Format
        Leitung.Anlage.Write(Satz)
        Takt(Form)
        ' The record is answered with E and then R; a record of the wrong format gets only the E
        ' (see the format test).
        Assert.Equal("ER", Leitung.Empfangen())
        Assert.Equal({"201 |2002|" & MengeTisch & "|Bernd|2|False"}, Buchungen())
    End Sub

    <Fact>
    Sub Eine_Nummer_mehrerer_Artikel_bucht_alle_Artikelnummern()
        ' Article 106 lists dispenser numbers 1003 and 1005. The list is reloaded limited to
        ' articles with a dispenser number, so 1005 now belongs to two articles.
        Ausfuehren(Path.Combine(Daten, "Artikel.mdb"), "INSERT INTO artikel (Artikelnummer, Artikelbezeichnung, Schankanlagennummer) VALUES ('106', 'Spritzer gross', '1003,1005')")
        mdl_Datenbank.LadeArtikelDatenbank(0, "", " WHERE Schankanlagennummer <> ''")
        Leitung.Anlage.Write("011005001004")
        Takt(Form)
        ' Both article numbers land in one row's PLU column, each followed by a space.
        Assert.Equal({"105 106 |1005|-1|4|Anna|1|False"}, Buchungen())
    End Sub

    <Fact>
    Sub Ein_nicht_zugewiesener_Artikel_wird_gemeldet_und_nicht_gebucht()
        ' Dispenser number 1006 belongs to no article in the example data.
        Leitung.Anlage.Write("011006001001")
        Takt(Form)
        Assert.Equal("ER", Leitung.Empfangen())
        Assert.Contains("Der SchankanlagenArtikel 1006 ist nicht zugewiesen!", Liste())
        Assert.Empty(Buchungen())
    End Sub

    <Fact>
    Sub Ein_falsches_Datenformat_stoppt_die_Synchronisation()
        Einstellungen.datenformat = "KKAAAATTT"
        Leitung.Anlage.Write("011001001001")
        Takt(Form)
        ' The 12 characters of the record don't match the 9 of KKAAAATTT, so only E is sent and
        ' the port is closed.
        Assert.Equal("E", Leitung.Empfangen())
        Assert.StartsWith("Falsches Datenformat", Form.lbl_Aktion.Text)
        Assert.False(Form.SerialPort1.IsOpen)
        Assert.Equal("Synchronisation starten", Form.btn_Start.Text)
        Assert.Empty(Buchungen())
    End Sub

    <Fact>
    Sub Neun_Nullen_werden_bestaetigt_und_verworfen()
        Leitung.Anlage.Write("000000000")
        Takt(Form)
        Assert.Equal("ER", Leitung.Empfangen())
        ' The nine zeros count as one COM read but not as a record.
        Assert.Equal("COM-Count: 1 / Gelesene Datensätze: 0", Form.lbl_datensaetze.Text)
        Assert.Empty(Buchungen())
    End Sub

    ' Only unprocessed credit rows go out: per waiter as Q/q frames, per register as K/S frames.
    <Theory>
    <InlineData(True, 2, "Q00020011001")>
    <InlineData(True, -1, "q00010011001")>
    <InlineData(False, 2, "K00021001")>
    <InlineData(False, -1, "S00011001")>
    Sub Kredite_gehen_als_Rahmen_hinaus_und_R_markiert_sie(Kellnerbezogen As Boolean, Menge As Integer, Rahmen As String)
        ' The first credit is marked processed beforehand, so only the second goes out. The R then
        ' marks it, and both flags read True.
        Einstellungen.kreditkellnerbezogen = Kellnerbezogen
        Kredit(Menge)
        Ausfuehren(Schankanlage, "UPDATE Schankanlage SET verarbeitet = TRUE")
        Kredit(Menge)
        Leitung.Anlage.Write("R")
        Form.SendKreditBit = True
        Takt(Form)
        ' Traced frames: Q + quantity 0002 + operator 001 + dispenser number 1001 per waiter, and
        ' K + 0002 + 1001 per register. A negative quantity switches to q or S with its absolute
        ' value 0001.
        Assert.Equal(Rahmen & "EF", Leitung.Empfangen())
        Assert.Equal({"True", "True"}, Verarbeitet())
        Assert.Contains("< 101 Cola 0,25l", Liste())
    End Sub

    <Theory>
    <InlineData("F", "False")>
    <InlineData("f", "True")>
    <InlineData("t", "True")>
    Sub F_laesst_den_Kredit_offen_f_und_t_werden_gemeldet_und_markiert(Antwort As String, Markiert As String)
        Kredit(2)
        Leitung.Anlage.Write(Antwort)
        Form.SendKreditBit = True
        Takt(Form)
        ' F leaves the credit unprocessed, while f and t mark it; all three answers are listed as
        ' errors.
        Assert.Equal({Markiert}, Verarbeitet())
        Assert.Contains("(FEHLER " & Antwort & ")", Liste())
    End Sub

    ' The dispenser's R comes in on the fifth and last poll.
    <Fact>
    Sub Ein_R_beim_letzten_Nachfragen_markiert_den_Kredit()
        Kredit(2)
        ' A Forms timer ticks on the UI thread, so it runs while the tick waits for the reply. It
        ' writes R only once the form shows its fifth wait.
        Dim Uhr As New Timer With {.Interval = 50}
        AddHandler Uhr.Tick, Sub()
                                 If Form.lbl_Aktion.Text = "Warte Antwort ab: 5" Then
                                     Uhr.Stop()
                                     Leitung.Anlage.Write("R")
                                 End If
                             End Sub
        Uhr.Start()
        Form.SendKreditBit = True
        Takt(Form)
        Uhr.Dispose()
        Assert.Equal({"True"}, Verarbeitet())
    End Sub

    <Fact>
    Sub Ohne_Antwort_bleibt_der_Kredit_offen()
        Kredit(2)
        Form.SendKreditBit = True
        Takt(Form)
        ' Without a reply the frame is still sent; StartsWith allows for what follows it.
        Assert.StartsWith("Q00020011001", Leitung.Empfangen())
        Assert.Equal({"False"}, Verarbeitet())
    End Sub

    ' A credit row with an empty table and a record that cannot be stored are listed; the timer runs on.
    <Fact>
    Sub Datenbankfehler_werden_gemeldet_und_die_Synchronisation_laeuft_weiter()
        ' The timer is started so that Timer1.Enabled can show the errors below do not stop it. A
        ' credit row with an empty table gives "Kredit nicht gelesen".
        Form.btn_Start.PerformClick()
        Kredit(2, DBNull.Value)
        Form.SendKreditBit = True
        Takt(Form)
        Assert.Contains("Kredit nicht gelesen", Liste())
        Assert.True(Form.Timer1.Enabled)
        ' Dropping the table makes booking the next record fail. The record is still answered with
        ' R, and it is listed as not booked.
        Ausfuehren(Schankanlage, "DROP TABLE Schankanlage")
        Leitung.Anlage.Write("022002003007")
        Takt(Form)
        Assert.EndsWith("ER", Leitung.Empfangen())
        Assert.Contains("Nicht gebucht", Liste())
        Assert.True(Form.Timer1.Enabled)
        ' Stops the synchronisation again, closing the port and the timer.
        Form.btn_Start.PerformClick()
    End Sub

    <Fact>
    Sub Senden_startet_eine_Kreditrunde()
        Kredit(2)
        Leitung.Anlage.Write("R")
        ' btn_flush starts a credit round on the next tick, as setting SendKreditBit does.
        Form.btn_flush.PerformClick()
        Takt(Form)
        Assert.Equal({"True"}, Verarbeitet())
    End Sub

    ' The watcher watches schankanlage.mdb in the data folder; a credit row written there starts a
    ' credit round. The folder is laid out as stubs/OleDb/datenordner.sh lays it (Linux tells the
    ' names apart): the file schankanlage.mdb, and Schankanlage.mdb a link to it.
    <Fact>
    Sub Ein_Kredit_im_Datenordner_startet_eine_Kreditrunde()
        File.Move(Schankanlage, Path.Combine(Daten, "schankanlage.mdb"))
        Process.Start(New ProcessStartInfo("ln", "-s schankanlage.mdb " & Schankanlage) With {.UseShellExecute = False}).WaitForExit()
        ' The watcher is set up before the credit row is written, and SendKreditBit is cleared
        ' after it, so only the watcher's reaction to the insert can set it again.
        Form.StartKredit()
        Form.SendKreditBit = False
        Kredit(2)
        ' The watcher reacts asynchronously, so the test polls SendKreditBit for up to five
        ' seconds instead of ticking.
        Dim Bis As Date = Now.AddSeconds(5)
        While Not Form.SendKreditBit And Now < Bis
            Threading.Thread.Sleep(50)
        End While
        Assert.True(Form.SendKreditBit)
    End Sub

    <Fact>
    Sub Ohne_Datenordner_startet_die_Synchronisation_trotzdem()
        Einstellungen.flexX_Datenverzeichnis = Path.Combine(Daten, "fehlt")
        Form.btn_Start.PerformClick()
        Assert.True(Form.SerialPort1.IsOpen)
        Assert.Equal("Synchronisation stoppen", Form.btn_Start.Text)
    End Sub

    <Fact>
    Sub Beenden_speichert_die_Fensterposition()
        Form.Left = 33
        Form.Top = 44
        ' Closing the form is what writes Left and Top into the settings.
        Form.Close()
        Assert.Equal(33, Einstellungen.fensterpositionx)
        Assert.Equal(44, Einstellungen.fensterpositiony)
    End Sub
End Class
