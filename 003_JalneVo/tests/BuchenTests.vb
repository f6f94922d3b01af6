' Die Buchungsmaske frm_buchen gegen die Kasse (stubs/Kasse), im Demomodus: Anmeldung und Laden wie frm_Hauptform,
' Tisch öffnen wie frm_Tischuebersicht (Opentable, dann der Standardinstanz ShowDialog); die Schritte laufen im
' offenen Dialog, Meldungsfenster werden aus dem Dialog heraus beantwortet.
Public Class BuchenTests
    Implements IDisposable

    ''' <summary>
    ''' Register server started per test instance. Its Port is written into
    ''' ProgrammSettings.Portnummer, and the text from its Ausgabe() is what the tests search for
    ''' journal, receipt and payment lines.
    ''' </summary>
    Private ReadOnly kasse As KasseStandIn
    ''' <summary>
    ''' Holds the timers created by Antworte and Wenn. They are Shared because those helpers are
    ''' Shared and run inside the dialog's lambdas. Oeffne disposes and clears every timer here
    ''' after ShowDialog returns, so a timer that never found its window cannot answer a dialog in a
    ''' later step or test.
    ''' </summary>
    Private Shared ReadOnly Zeitgeber As New List(Of Timer)

    ''' <summary>
    ''' xUnit builds a new instance for every test, so each test gets its own server, a fresh login
    ''' and freshly loaded data. Globals such as the demo counters are reset here instead of
    ''' carrying over from the previous test.
    ''' </summary>
    Public Sub New()
        ' The server is started first because the port it reports is needed by every later TCP
        ' call in this constructor.
        kasse = KasseStandIn.Starte(DeviceHardwareID())
        ProgrammSettings.GeraeteID = "TABLET01"
        ProgrammSettings.Serveradresse = "127.0.0.1"
        ProgrammSettings.Portnummer = kasse.Port
        ProgrammSettings.TCPTimeout = 10
        ProgrammSettings.ZweimalVersuchen = False
        ProgrammSettings.AlternativeNavigation = False
        ProgrammSettings.Handelskassenmodus = False
        KommunikationsHinweis = False
        ' Logs in with VALUE=2222. The reply is split into Empfangsdaten, and its DATA part is
        ' parsed on the next line, so the two calls must stay in this order. The journal lines
        ' asserted later name the operator Anna.
        EmpfangeneDatenAufteilen(TCPSenden("#TABLET01|CMD_USERLOGIN|VALUE=2222|#"))
        HoleBedienerInfosAusXMLDaten(Empfangsdaten.DATA)
        BatterieStand = PruefeBatteriestand()
        ' Each loader returns an empty string on success or an error text otherwise. Assert.Equal
        ' stops the constructor at the first loader that fails, and the loaders run in the listed
        ' order: settings, tables, touch levels, keys, articles, price levels, payment types.
        For Each laden In New Func(Of String)() {AddressOf LadeSettingsTCP, AddressOf LadeAlleTischeTCP, AddressOf LoadTouchEbenenTCP,
                                              AddressOf LoadTouchTastenTCP, AddressOf LoadArtikelTCP, AddressOf LoadPreisebenenTCP, AddressOf LoadZahlartenTCP}
            Assert.Equal("", laden())
        Next
        ' The tests expect the demo behaviour: a "DEMO " title prefix, blocked mit/ohne buttons
        ' and rejected payments. They therefore depend on this evaluating to True for the loaded
        ' licence flag.
        Demomodus = Not TabletLizenzAufKasseVollversion
        ' The counters are globals that tests set on purpose (for example DemoTastenZaehler = 11,
        ' or TischSplittWiedereinstieg expected to be 14 after a split). They are zeroed so each
        ' test starts from a known count.
        DemoTastenZaehler = 0
        DemoModusRechnungszaehler = 0
        TischSplittWiedereinstieg = 0
        ' osk.exe wie im Startbefehl: stubs/osk auf dem PATH
        Dim wurzel = IO.Path.GetDirectoryName(New Uri(GetType(BuchenTests).Assembly.CodeBase).LocalPath)
        Do Until IO.File.Exists(IO.Path.Combine(wurzel, "Kassenfamilie.sln")) : wurzel = IO.Path.GetDirectoryName(wurzel) : Loop
        Dim osk = IO.Path.Combine(wurzel, "stubs", "osk")
        ' Contains is a plain substring check on PATH, so the stubs folder is prepended only once
        ' even though the constructor runs for every test.
        If Not Environment.GetEnvironmentVariable("PATH").Contains(osk) Then Environment.SetEnvironmentVariable("PATH", osk & IO.Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
    End Sub

    ''' <summary>
    ''' Runs after each test and shuts down the register server that the constructor started.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        kasse.Dispose()
    End Sub

    ''' <summary>
    ''' Every access goes through the My.Forms property. VB recreates the default instance there
    ''' when the stored one is Nothing or disposed, which is why setting Formulare.frm_buchen =
    ''' Nothing gives the next access a brand-new form.
    ''' </summary>
    Private Shared ReadOnly Property F As frm_buchen
        Get
            Return Global.JalneVo.My.MyProject.Forms.frm_buchen
        End Get
    End Property

    ''' <summary>
    ''' Formats with the current culture, as the application's output does, so expected amounts
    ''' match the server text, e.g. 4.2 becomes "4.20" or "4,20".
    ''' </summary>
    Private Shared Function Geld(d As Double) As String
        Return d.ToString("0.00")
    End Function

    ' Öffnet den Tisch wie frm_Tischuebersicht.btn_oeffnen_Click und führt die Schritte im offenen Dialog aus.
    Private Sub Oeffne(tisch As Integer, schritte As Action)
        Tischnummer = tisch
        Assert.Equal("", Opentable(tisch))
        ' HappyHourPreisEbene is read from the reply left in Empfangsdaten by Opentable. It must
        ' follow that call directly, before any other request overwrites the reply.
        HappyHourPreisEbene = Empfangsdaten.VALUE
        Dim fehler As Exception = Nothing
        Dim t As New Timer With {.Interval = 10}
        AddHandler t.Tick, Sub()
                               ' The timer is stopped before the steps run. Steps that raise modal
                               ' boxes or nested forms pump messages, and without the stop the
                               ' same Tick would fire again and run the steps a second time.
                               t.Stop()
                               Try
                                   schritte()
                               Catch ex As Exception
                                   fehler = ex
                               End Try
                               ' If the steps leave the dialog open, for example after a failed
                               ' assertion or a flow that does not close it, the form is
                               ' re-enabled and closed. This lets ShowDialog return instead of
                               ' hanging the test run.
                               If F.Visible Then F.Enabled = True : F.Close()
                           End Sub
        t.Start()
        ' F is the reused default instance, so the Enabled state left by an earlier Oeffne call is
        ' reset before it is shown.
        F.Enabled = True
        F.ShowDialog()
        t.Dispose()
        ' Removes every timer from Antworte or Wenn, including those still polling because their
        ' window never appeared.
        For Each z In Zeitgeber : z.Dispose() : Next
        Zeitgeber.Clear()
        ' The original exception is wrapped as text through ToString, which keeps its type,
        ' message and inner stack trace in the test report.
        If fehler IsNot Nothing Then Throw New Exception(fehler.ToString())
    End Sub

    ' Bucht die Tasten und sendet den Tisch mit Fertig.
    Private Sub Gebucht(tisch As Integer, ParamArray tasten As String())
        ' If any caption is not found, Druecke throws inside the steps, and Oeffne rethrows that
        ' exception after the form has closed.
        Oeffne(tisch, Sub()
                          For Each taste In tasten : Druecke(taste) : Next
                          F.btn_fertig.PerformClick()
                      End Sub)
    End Sub

    ' Drückt die Touchtaste mit dieser Beschriftung; Seiten werden über die Ebenentasten gewechselt.
    Private Shared Sub Druecke(beschriftung As String)
        ' The four level names are routed to the fixed level buttons instead of the key panel.
        ' This means "Zahlung" always switches levels even if a key with the same caption exists
        ' on the current page.
        Select Case beschriftung
            Case "Getränke" : F.btn_Ebene1.PerformClick() : Return
            Case "Speisen" : F.btn_Ebene2.PerformClick() : Return
            Case "Funktionen" : F.btn_Ebene3.PerformClick() : Return
            Case "Zahlung" : F.btn_Ebene4.PerformClick() : Return
        End Select
        For Each c As Control In F.Panel_Touchtasten.Controls
            ' Only keys with non-zero size count. Slots collapsed to 0 height or 0 width (such as
            ' btn13 under the double-height btn11, or btn2 beside a full-width btn1) are not
            ' pressable. The first matching control in collection order is clicked, and it must be
            ' a Button or the cast throws.
            If c.Text = beschriftung AndAlso c.Height > 0 AndAlso c.Width > 0 Then CType(c, Button).PerformClick() : Return
        Next
        ' A caption missing from the visible page fails loudly, so a test cannot pass by silently
        ' skipping a key.
        Throw New Exception("keine Taste " & beschriftung)
    End Sub

    ' Antwortet auf das nächste fremde modale Fenster (MessageBox, InputBox): Text eintragen, Knopf drücken.
    Private Shared Sub Antworte(knopf As String, Optional eingabe As String = Nothing)
        Dim t As New Timer With {.Interval = 20}
        Zeitgeber.Add(t)
        AddHandler t.Tick, Sub()
                               For Each fenster As Form In Application.OpenForms
                                   If fenster.Modal AndAlso fenster.GetType().Namespace <> "JalneVo" Then
                                       ' Stopped before answering, so the click, which may open
                                       ' the next dialog, is handled exactly once by this timer.
                                       t.Stop()
                                       For Each c As Control In fenster.Controls
                                           ' When input is given, every TextBox in the window
                                           ' receives the same text, e.g. "16" as the target table
                                           ' in Tisch_umsetzen.
                                           If eingabe IsNot Nothing AndAlso TypeOf c Is TextBox Then c.Text = eingabe
                                       Next
                                       For Each c As Control In fenster.Controls
                                           ' The caption must match exactly, e.g. "OK", "Yes" or
                                           ' "No". The first matching button is clicked and
                                           ' handling ends there.
                                           If TypeOf c Is Button AndAlso c.Text = knopf Then CType(c, Button).PerformClick() : Return
                                       Next
                                       ' If no button has that caption, the window is simply
                                       ' closed, so the blocked action still resumes.
                                       fenster.Close()
                                       Return
                                   End If
                               Next
                           End Sub
        t.Start()
    End Sub

    ' Führt die Schritte aus, sobald das Formular (Standardinstanz, modal geöffnet) sichtbar ist.
    Private Shared Sub Wenn(formular As Func(Of Form), schritte As Action)
        Dim t As New Timer With {.Interval = 20}
        Zeitgeber.Add(t)
        AddHandler t.Tick, Sub()
                               ' formular() is evaluated on every tick, so it always checks the
                               ' current default instance (My.Forms creates one on access if
                               ' needed). The steps run once, on the UI thread.
                               If formular().Visible Then t.Stop() : schritte()
                           End Sub
        t.Start()
    End Sub

    ' Löst ein Ereignis des Steuerelements aus, wie es Maus oder Tastatur tun (OnClick, OnMouseDown, OnKeyUp ...).
    Private Shared Sub Ereignis(c As Control, name As String, e As EventArgs)
        ' Calls the protected On-method of Control by name through reflection, which runs the
        ' control's own handlers without real input. An unknown name makes GetMethod return
        ' Nothing, and Invoke then throws.
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
    End Sub

    Private Shared Sub Maus(art As String, x As Integer, y As Integer)
        ' art becomes OnMouseDown, OnMouseMove or OnMouseUp. The event uses the left button, one
        ' click and wheel delta 0, with x and y in PictureBox_Handschriftlich client coordinates.
        Ereignis(F.PictureBox_Handschriftlich, "OnMouse" & art, New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
    End Sub

    Private Shared Function Zeilen() As List(Of TischArtikelStruktur)
        ' Lines without a Bezeichnung are skipped. Because VB treats Nothing as equal to "", lines
        ' with a Nothing Bezeichnung are skipped too, so Count and Single only see named lines.
        Return TischArtikelListe.Where(Function(z) z.Bezeichnung <> "").ToList()
    End Function

    Private Function Zeile(tisch As Integer, bezeichnung As String) As TischArtikelStruktur
        ' Reloads the table from the server first, so the returned line is what was actually
        ' stored and not what the dialog still holds. Single throws when the name occurs zero
        ' times or more than once.
        Assert.Equal("", Opentable(tisch))
        Return Zeilen().Single(Function(z) z.Bezeichnung = bezeichnung)
    End Function

    <Fact>
    Public Sub Tisch_oeffnen_buchen_und_Fertig_sendet()
        Oeffne(3, Sub()
                      ' The title combines the DEMO prefix, the logged-in operator and the table
                      ' number from Tischnummer, ending with a space.
                      Assert.Equal("DEMO Anna | Tisch: 3 ", F.lbl_Titel.Text)
                      Druecke("Bier 0,5")
                      Assert.StartsWith(" 1 !Bier 0,5 ", F.ListBox_Buchung.Items(0).ToString())
                      F.btn_fertig.PerformClick()
                      ' Fertig has to close the dialog by itself; the fallback Close in Oeffne is
                      ' only reached when the form is still visible.
                      Assert.False(F.Visible)
                  End Sub)
        Assert.Contains("Journal Tisch 3 Platz 0 (TABLET01, Anna): 1 x Bier 0,5 [A100] je " & Geld(4.2), kasse.Ausgabe())
        Dim bier = Zeile(3, "Bier 0,5")
        ' After reloading, the line carries quantity 1 as already booked, which later SendTable
        ' and cumulative tests rely on so it is not journalled again.
        Assert.Equal(1.0, bier.MengeSchonGebucht)
    End Sub

    <Fact>
    Public Sub Tasten_Seiten_Ebenen_und_Zurueck()
        Oeffne(4, Sub()
                      ' Switching to Speisen and back to Getränke checks that returning to a level
                      ' shows its first page again.
                      Druecke("Speisen")
                      Druecke("Getränke")
                      ' Seite 1: Tag und Reihenfolge der Tasten passen zu den Plätzen 1..18
                      For k = 1 To 18
                          ' Panel controls are stored in reverse order: k = 1 is at index 17 and k
                          ' = 18 at index 0. Tag holds the slot number as text, and an empty key
                          ' definition yields an empty caption.
                          Dim taste = F.Panel_Touchtasten.Controls(18 - k)
                          Assert.Equal(k.ToString(), taste.Tag)
                          Assert.Equal(If(PDAFlexXTasten(k).Tastenbeschriftung, ""), taste.Text)
                      Next
                      ' 176 is two slots of 88 each (btn13 is 88 high once it is shown on the
                      ' Funktionen level). Slot 13 below gets height 0 so the doubled key covers
                      ' it.
                      Assert.Equal(176, F.btn11.Height)   ' Spritzer doppelt hoch, darunter Platz 13 ohne Höhe
                      Assert.Equal(0, F.btn13.Height)
                      Assert.Equal({"Getränke", "Speisen", "Funktionen", "Zahlung"}, {F.btn_Ebene1.Text, F.btn_Ebene2.Text, F.btn_Ebene3.Text, F.btn_Ebene4.Text})
                      Druecke("Speisen")
                      Assert.Equal("Küche", F.btn1.Text)
                      ' A text field spanning both columns is 720 wide, and its neighbour slot
                      ' btn2 collapses to width 0.
                      Assert.Equal(720, F.btn1.Width)     ' Textfeld über beide Spalten
                      Assert.Equal(0, F.btn2.Width)
                      Druecke("Suppe")
                      Druecke("Beilagen")                 ' Seitentaste auf Seite 5
                      Assert.Equal("mit Zwiebel", F.btn1.Text)
                      Druecke("Semmel")
                      F.btn_Ebene3.PerformClick()
                      Assert.Equal(88, F.btn13.Height)
                      Assert.Equal("Sitzplatz", F.btn13.Text)
                      ' The picture box acts as a home button: clicking it returns from any page
                      ' to page 1 of Getränke.
                      Ereignis(F.PictureBox1, "OnClick", EventArgs.Empty)   ' zurück zur ersten Seite
                      Assert.Equal("Bier 0,5", F.btn1.Text)
                      Druecke("Fertig")
                  End Sub)
        Assert.Contains("Journal Tisch 4 Platz 0 (TABLET01, Anna): 1 x Suppe [A200] Tagessuppe", kasse.Ausgabe())
        Assert.Contains("1 x Semmel [A210]", kasse.Ausgabe())
    End Sub

    <Fact>
    Public Sub Preisebenen_Prozent_und_Gueltigkeit_je_Artikelgruppe()
        ' Each "Zahlung, Preise, <level>" sequence switches the price level before the next items
        ' are booked, and Normalpreis switches back at the end.
        Gebucht(6, "Zahlung", "Preise", "Happy Hour", "Getränke", "Bier 0,5", "Kaffee",
                "Zahlung", "Preise", "Personal", "Getränke", "Cola",
                "Zahlung", "Preise", "Terrasse", "Getränke", "Cola", "Bier 0,3", "Speisen", "Suppe",
                "Zahlung", "Preise", "Normalpreis", "Getränke", "Bier 0,5")
        Assert.Equal("", Opentable(6))
        ' Examples: HH Bier 0,5 is 3.36, which is 80 % of its 4.20 normal price. Kaffee stays at
        ' 2.90, the same as in Infobeleg_aus_dem_Tisch, so Happy Hour leaves it unchanged. The
        ' Personal level gives Cola its own name and 2.00, and Terrasse leaves Cola at 3.00.
        Dim erwartet = {("HH Bier 0,5", 3.36), ("Kaffee", 2.9), ("Cola 0,33 (Personal)", 2.0), ("Cola 0,33", 3.0),
                        ("Bier 0,3", 3.4), ("Suppe", 4.5), ("Bier 0,5", 4.2)}
        ' Prices are rounded to two decimals because percentage prices computed in Double are not
        ' exact.
        Assert.Equal(erwartet, Zeilen().Select(Function(z) (z.Bezeichnung, Math.Round(z.Preis, 2))).ToArray())
        ' Every line also keeps its normal price, whichever price level it was booked under.
        Assert.True(Zeilen().All(Function(z) z.Normalpreis > 0))
    End Sub

    <Fact>
    Public Sub Variabler_Preis_Folgeartikel_Modifikator_und_Lagerstand()
        Oeffne(7, Sub()
                      Druecke("Speisen")
                      Druecke("Tagesteller")
                      ' A variable-price article opens the numeric input panel. Keys 1 and 2 type
                      ' 12, and btn_preisok books it at 12.00 and hides the panel.
                      Assert.True(F.Panel_Inputbox.Visible)
                      F.btn_Nr1.PerformClick() : F.btn_Nr2.PerformClick()
                      F.btn_preisok.PerformClick()
                      Assert.False(F.Panel_Inputbox.Visible)
                      Druecke("Gulasch")                  ' bucht die Semmel als Folgeartikel mit
                      Druecke("Beilagen")
                      Druecke("mit Zwiebel")              ' Modifikator zur aktiven Zeile
                      Druecke("Zurück")
                      Druecke("Kuchen")
                      ' The stock lookup caption shows the remaining count in parentheses; on a
                      ' failed lookup the caption reads "(aus)" instead.
                      Assert.Equal("Kuchen (noch 3)", F.btn9.Text)
                      Druecke("Fertig")
                  End Sub)
        Assert.Equal(12.0, Zeile(7, "Tagesteller").Preis)
        Dim gulasch = Zeilen().Single(Function(z) z.Bezeichnung = "Gulasch")
        ' The follow-up Semmel is stored as its own line with InterneSubID -1, while the modifier
        ' is tied to Gulasch through its InterneID.
        Assert.Equal(-1, Zeilen().Single(Function(z) z.Bezeichnung = "Semmel").InterneSubID)
        Assert.Equal(gulasch.InterneID, Zeilen().Single(Function(z) z.Bezeichnung = "mit Zwiebel").InterneSubID)
        Assert.Contains("Journal Tisch 7 Platz 0 (TABLET01, Anna): 1 x Semmel [A210]", kasse.Ausgabe())
        Assert.Contains("Journal Tisch 7 Platz 0 (TABLET01, Anna): 1 x Kuchen [A206]", kasse.Ausgabe())
    End Sub

    <Fact>
    Public Sub Zeile_waehlen_Plus_und_Storno_in_der_Demo_abgewiesen()
        Oeffne(9, Sub()
                      Druecke("Bier 0,5")
                      Druecke("Cola")
                      ' Setting SelectedIndex in code raises the selection events, which rename
                      ' btn_Storno to name the chosen article.
                      F.ListBox_Buchung.SelectedIndex = 0
                      Assert.Equal("Storno" & vbCrLf & "Bier 0,5", F.btn_Storno.Text)
                      F.btn_Plus.PerformClick()
                      F.btn_Storno.PerformClick()
                      ' In demo mode, storno replaces the button caption with this notice and
                      ' books nothing.
                      Assert.Equal("In der Demo nicht möglich", F.btn_Storno.Text)
                      Druecke("Funktionen")
                      Druecke("Stornieren")
                      Druecke("1 Artikel Plus")
                      Druecke("Fertig")
                  End Sub)
        ' Plus erhöht die gewählte Zeile, "1 Artikel Plus" bucht den gewählten Artikel neu
        Assert.Contains("Journal Tisch 9 Platz 0 (TABLET01, Anna): 2 x Bier 0,5", kasse.Ausgabe())
        Assert.Contains("Journal Tisch 9 Platz 0 (TABLET01, Anna): 1 x Bier 0,5", kasse.Ausgabe())
        Assert.Contains("Journal Tisch 9 Platz 0 (TABLET01, Anna): 1 x Cola 0,33", kasse.Ausgabe())
    End Sub

    <Fact>
    Public Sub Aenderungen_Platz_Gang_Text_Modifikatoren_Preis_und_Menge()
        Oeffne(10, Sub()
                       Druecke("Speisen")
                       Druecke("Schnitzel")
                       Assert.True(F.Panel_Aenderungen.Visible)
                       ' The Schnitzel's modifier list contains the "extra*" entry, which works as
                       ' a prefix choice, not as an article.
                       Assert.Equal({"mit Zwiebel", "ohne Zwiebel", "extra Sauce", "Preiselbeeren", "extra*"}, F.ListBox_Modifikationen.Items.Cast(Of String)().ToArray())
                       Assert.False(F.btn_mit.Enabled)   ' mit/ohne sind in der Demo gesperrt
                       Assert.False(F.btn_ohne.Enabled)
                       ' btn_mehr and btn_weniger set the mode for the next chosen modifier. This
                       ' gives "mehr extra Sauce" with quantity 1 and "weniger Preiselbeeren" with
                       ' quantity -1.
                       F.btn_mehr.PerformClick()
                       F.ListBox_Modifikationen.SelectedIndex = 2
                       F.btn_weniger.PerformClick()
                       F.ListBox_Modifikationen.SelectedIndex = 3
                       ' Choosing "extra*" replaces the list with the prefix choices shown. The
                       ' next pick, index 0, is booked with the prefix "extra", which gives the
                       ' double-spaced name "extra  extra Sauce".
                       F.ListBox_Modifikationen.SelectedIndex = 4      ' "extra*": Vorwahl und eigene Auswahl
                       Assert.Equal({"extra Sauce", "Preiselbeeren"}, F.ListBox_Modifikationen.Items.Cast(Of String)().ToArray())
                       F.ListBox_Modifikationen.SelectedIndex = 0
                       ' btn_alle brings back the full list, now six entries.
                       F.btn_alle.PerformClick()
                       Assert.Equal(6, F.ListBox_Modifikationen.Items.Count)
                       F.ComboBox_Sitzplatz.Text = "2"
                       F.ComboBox_Gangfolge.Text = "3"
                       F.TextBox_Zusatztext.Text = "ohne Panade"
                       F.btn_Preisaenderung.PerformClick()
                       ' Keys 1 and 5 set the price to 15.00. btn_Menge then reuses the same input
                       ' panel, and one plusmenge raises the quantity from 1 to 2.
                       F.btn_Nr1.PerformClick() : F.btn_Nr5.PerformClick()
                       F.btn_preisok.PerformClick()
                       F.btn_Menge.PerformClick()
                       F.btn_plusmenge.PerformClick()
                       F.btn_preisok.PerformClick()
                       Assert.False(F.Panel_Aenderungen.Visible)
                       Druecke("Fertig")
                   End Sub)
        Dim schnitzel = Zeile(10, "Schnitzel")
        ' The seat combo is stored as a number (Untertisch 2), while the course is stored as the
        ' text "3".
        Assert.Equal((2, "3", "ohne Panade", 15.0, 2.0), (schnitzel.Untertisch, schnitzel.Speisenfolge, schnitzel.Zusatztext, schnitzel.Preis, schnitzel.Menge))
        Dim sauce = Zeilen().Single(Function(z) z.Bezeichnung = "mehr extra Sauce")
        Assert.Equal((schnitzel.InterneID, 1.0), (sauce.InterneSubID, sauce.Menge))
        Assert.Equal(-1.0, Zeilen().Single(Function(z) z.Bezeichnung = "weniger Preiselbeeren").Menge)
        Assert.Single(Zeilen(), Function(z) z.Bezeichnung = "extra  extra Sauce")
    End Sub

    <Fact>
    Public Sub Direkt_gewaehlter_Modifikator_bucht_Menge_1()
        ' Drops the default instance, so F creates a new form that has never seen a
        ' mit/mehr/weniger click. This checks that a direct pick books quantity 1 with no prefix.
        Formulare.frm_buchen = Nothing   ' die erste Buchungsmaske nach dem Start, ohne mit/mehr/weniger davor
        Oeffne(12, Sub()
                       Druecke("Speisen")
                       Druecke("Schnitzel")
                       F.ListBox_Modifikationen.SelectedIndex = 2
                       F.btn_fertig.PerformClick()
                   End Sub)
        Assert.Contains("Journal Tisch 12 Platz 0 (TABLET01, Anna): 1 x extra Sauce [M12]", kasse.Ausgabe())
    End Sub

    <Fact>
    Public Sub Handschriftliche_Notiz_zeichnen_loeschen_speichern()
        Oeffne(11, Sub()
                       Druecke("Speisen")
                       Druecke("Schnitzel")
                       F.btn_Handschriftlich.PerformClick()
                       Assert.True(F.Panel_handschriftlich.Visible)
                       ' The save button sits inside the drawing area, and its lower child index
                       ' puts it in front of the picture box in the z-order, so it stays
                       ' clickable.
                       Assert.True(F.PictureBox_Handschriftlich.Bounds.Contains(F.btn_Speichern.Bounds))
                       Assert.True(F.Panel_handschriftlich.Controls.GetChildIndex(F.btn_Speichern) < F.Panel_handschriftlich.Controls.GetChildIndex(F.PictureBox_Handschriftlich))
                       Maus("Down", 100, 100) : Maus("Move", 300, 100) : Maus("Up", 300, 100)
                       ' The stroke runs from (100,100) to (300,100). Pixel (200,101) is one row
                       ' below the line and is only black because the pen is wider than one pixel.
                       Assert.Equal(Color.Black.ToArgb(), CType(F.PictureBox_Handschriftlich.Image, Bitmap).GetPixel(200, 101).ToArgb())   ' Stift schwarz, 4 breit
                       F.btn_loeschen.PerformClick()
                       ' btn_loeschen clears the bitmap to white, so the former stroke pixel at
                       ' (200,100) is white again.
                       Assert.Equal(Color.White.ToArgb(), CType(F.PictureBox_Handschriftlich.Image, Bitmap).GetPixel(200, 100).ToArgb())
                       Maus("Down", 50, 400) : Maus("Move", 50, 600) : Maus("Up", 50, 600)
                       F.btn_Speichern.PerformClick()
                       ' Saving sends the image and hides the panel. The change panel is then
                       ' cancelled, and the Schnitzel itself is still sent with Fertig.
                       Assert.False(F.Panel_handschriftlich.Visible)
                       F.btn_AenderungAbbrechen.PerformClick()
                       Druecke("Fertig")
                   End Sub)
        Assert.Contains("Bild B11_1 gespeichert", kasse.Ausgabe())
    End Sub

    <Fact>
    Public Sub Sitzplaetze_waehlen_alle_zeigen_und_zusammenfuehren()
        Oeffne(12, Sub()
                       Druecke("Funktionen")
                       Druecke("Sitzplatz")
                       Assert.True(F.Panel_Sitzplatz.Visible)
                       F.btn_Platz1.PerformClick()
                       Druecke("Getränke") : Druecke("Bier 0,5")
                       Druecke("Funktionen") : Druecke("Sitzplatz")
                       F.btn_Platz2.PerformClick()
                       Druecke("Getränke") : Druecke("Cola")
                       ' With seat 2 active, only its Cola line and the total line are listed. The
                       ' Bier on seat 1 appears again after AlleZeigen, which brings the count to
                       ' 3.
                       Assert.Equal(2, F.ListBox_Buchung.Items.Count)   ' nur Platz 2 und die Summe
                       Druecke("Funktionen") : Druecke("Sitzplatz")
                       F.btn_AlleZeigen.PerformClick()
                       Assert.Equal(3, F.ListBox_Buchung.Items.Count)
                       Druecke("Fertig")
                   End Sub)
        Assert.Contains("Journal Tisch 12 Platz 1 (TABLET01, Anna): 1 x Bier 0,5", kasse.Ausgabe())
        Assert.Contains("Journal Tisch 12 Platz 2 (TABLET01, Anna): 1 x Cola 0,33", kasse.Ausgabe())
        Oeffne(12, Sub()
                       ' When a table already has lines on seats, reopening it shows the seat
                       ' chooser right away. Seat 2 and seat 3 get different highlight colours,
                       ' and the seat button text includes the table number.
                       Assert.True(F.Panel_Sitzplatz.Visible)   ' Plätze vorhanden: Auswahl beim Öffnen
                       Assert.Equal(Color.Yellow, F.btn_Platz2.BackColor)
                       Assert.Equal(Color.LightYellow, F.btn_Platz3.BackColor)
                       Assert.Equal("Tisch 12/2", F.btn_Platz2.Text)
                       F.btn_Platz0.PerformClick()
                       Druecke("Funktionen")
                       Druecke("Sitzplätze zusammenführen")
                       Druecke("Fertig")
                   End Sub)
        Assert.Equal("", Opentable(12))
        ' Merging moves every line back to seat 0; the Bier and the Cola both end up there.
        Assert.Equal({0, 0}, Zeilen().Select(Function(z) z.Untertisch).ToArray())
    End Sub

    <Fact>
    Public Sub SendTable_schickt_alle_Zeilen_aller_Plaetze()
        Gebucht(13, "Bier 0,5")
        Oeffne(13, Sub()
                       Druecke("Funktionen") : Druecke("Sitzplatz")
                       F.btn_Platz4.PerformClick()
                       Druecke("Getränke") : Druecke("Tee")
                       ' Only seat 4 is shown (Tee plus the total), yet Fertig must still send the
                       ' hidden Bier line on seat 0.
                       Assert.Equal(2, F.ListBox_Buchung.Items.Count)   ' gezeigt wird nur Platz 4
                       Druecke("Fertig")
                   End Sub)
        Assert.Equal("", Opentable(13))
        Assert.Equal({("Bier 0,5", 0, 1.0), ("Tee", 4, 1.0)}, Zeilen().Select(Function(z) (z.Bezeichnung, z.Untertisch, z.MengeSchonGebucht)).ToArray())
        ' die schon gebuchte Zeile wird nicht noch einmal journalisiert
        Assert.Single(kasse.Ausgabe().Split(ChrW(10)), Function(z) z.StartsWith("Journal Tisch 13") AndAlso z.Contains("Bier 0,5"))
    End Sub

    <Fact>
    Public Sub Tisch_splitten_und_Teilabrechnung()
        Gebucht(14, "2 Schnaps", "Tee")
        Oeffne(14, Sub()
                       F.btn_tischsplitten.PerformClick()
                       Assert.True(F.Panel_Splitt.Visible)
                       ' Splitting starts with seat 0 as source and seat 1 as target.
                       Assert.Equal(("0", "1"), (F.ComboBox_quellplatz.Text, F.ComboBox_Zielplatz.Text))
                       ' Each selection moves one unit from source to target, so the two Schnaps
                       ' are split one per seat and the single Tee moves whole. After tauschen the
                       ' split list shows three entries.
                       F.ListBox_Splitt.SelectedIndex = 0   ' ein Schnaps nach Platz 1
                       F.ListBox_Splitt.SelectedIndex = 1   ' der Tee ganz
                       F.btn_tauschen.PerformClick()
                       Assert.Equal(3, F.ListBox_Splitt.Items.Count)
                       F.button_SummeZeigen.PerformClick()
                       Assert.Equal(Geld(5.3), F.lbl_Summe.Text)
                       ' Partial billing switches to touch level 4 (Infobeleg in slot 1), and
                       ' paying with Bar bills only seat 1.
                       F.Button_Teilabrechnung.PerformClick()
                       Assert.Equal("Infobeleg", F.btn1.Text)   ' SplittTouchEbene 4
                       Druecke("Bar")
                   End Sub)
        Assert.Contains("Rechnung Nr. 1 Tisch 14, Platz 1 (TABLET01, Anna)", kasse.Ausgabe())
        Assert.Contains("Bezahlt " & Geld(5.3) & " mit Zahlart 002 Bar", kasse.Ausgabe())
        ' After a partial bill the global remembers the table. The next Oeffne opens straight into
        ' the split view and clears it back to 0, and only the second Schnaps is left.
        Assert.Equal(14, TischSplittWiedereinstieg)
        ' die Übersicht öffnet denselben Tisch wieder, die Maske zeigt gleich die Teilung
        Oeffne(14, Sub() Assert.True(F.Panel_Splitt.Visible))
        Assert.Equal(0, TischSplittWiedereinstieg)
        Assert.Equal({("Schnaps 2cl", 1.0)}, Zeilen().Select(Function(z) (z.Bezeichnung, z.Menge)).ToArray())
    End Sub

    <Fact>
    Public Sub Tisch_umsetzen()
        Gebucht(15, "Cola")
        Oeffne(15, Sub()
                       Druecke("Funktionen")
                       ' Armed before the key press: the input box receives "16" and OK. The
                       ' server then moves the lines to table 16, where the Cola keeps its 3.00
                       ' price, and table 15 ends up empty.
                       Antworte("OK", "16")
                       Druecke("Tisch umsetzen")
                   End Sub)
        Assert.Contains("Tisch 15 umgesetzt auf Tisch 16 (TABLET01, Anna)", kasse.Ausgabe())
        Assert.True(WarImUmsetzen)
        Assert.Equal(3.0, Zeile(16, "Cola 0,33").Preis)
        Assert.Equal("", Opentable(15))
        Assert.Empty(Zeilen())
    End Sub

    <Fact>
    Public Sub Ferndisplay_abrufen()
        Gebucht(17, "Speisen", "Tagesteller")
        Oeffne(17, Sub()
                       Druecke("Funktionen")
                       Druecke("Ferndisplay Abruf")
                       Assert.True(F.Panel_Fernabruf.Visible)
                       ' Lines are listed with a two-space prefix, and selecting a line marks it
                       ' with "# " in place of those spaces.
                       Assert.Equal("  1 x Tagesteller", F.ListBox_Fernabruf.Items(0))
                       F.ListBox_Fernabruf.SelectedIndex = 0
                       Assert.Equal("# 1 x Tagesteller", F.ListBox_Fernabruf.Items(0))
                       F.btn_annoncieren.PerformClick()
                       Assert.False(F.Panel_Fernabruf.Visible)
                       F.btn_abbrechen.PerformClick()
                   End Sub)
        Assert.Contains("Ferndisplay Kueche: Tisch 17 1 x Tagesteller abgerufen", kasse.Ausgabe())
    End Sub

    <Fact>
    Public Sub Artikelsuche_Allergiker_und_Barcode()
        Oeffne(18, Sub()
                       Druecke("Funktionen")
                       Druecke("Artikelsuche")
                       Assert.True(F.ListBox_Artikel.Visible)
                       ' Index 8 of the search list is the Tee (A131). Selecting it changes
                       ' btn_modifikation into a "buchen" button, which books that article.
                       F.ListBox_Artikel.SelectedIndex = 8
                       Assert.Equal("A131 buchen", F.btn_modifikation.Text)
                       F.btn_modifikation.PerformClick()
                       Druecke("Funktionen")
                       Druecke("Allergiker Artikelsuche")
                       Assert.True(F.Panel_Allergiker.Visible)
                       Assert.Contains("Bier 0,5", F.ListBox_Allergiker.Items.Cast(Of String)())
                       Assert.DoesNotContain("Cola 0,33", F.ListBox_Allergiker.Items.Cast(Of String)())
                       ' Filtering by allergen "A" drops Bier 0,5 and keeps Kaffee. The unfiltered
                       ' list already leaves Cola out.
                       F.ComboBox_Allergiker1.SelectedItem = "A"   ' ohne Gluten
                       Assert.Contains("Kaffee", F.ListBox_Allergiker.Items.Cast(Of String)())
                       Assert.DoesNotContain("Bier 0,5", F.ListBox_Allergiker.Items.Cast(Of String)())
                       F.btn_allergikerAbbrechen.PerformClick()
                       Druecke("Barcodescanner")
                       Assert.True(F.Panel_Barcode.Visible)
                       ' The empty code and "4711" must both leave the "not found" notice. Only
                       ' the last code is a known barcode, and it books Bier 0,3 [A101]. No Bier
                       ' 0,5 [A100] is ever booked.
                       For Each code In {"", "4711", "9001234000024"}   ' Enter auf leerem Feld bucht nichts
                           F.textbox_Barcode.Text = code
                           Ereignis(F.textbox_Barcode, "OnKeyUp", New KeyEventArgs(Keys.Enter))
                           If code <> "9001234000024" Then Assert.Equal("nicht gefunden - nochmal scannen", F.Label8.Text)
                       Next
                       F.Button_BarcodeSchliessen.PerformClick()
                       Druecke("Fertig")
                   End Sub)
        Assert.Contains("Journal Tisch 18 Platz 0 (TABLET01, Anna): 1 x Tee [A131]", kasse.Ausgabe())
        Assert.Contains("Journal Tisch 18 Platz 0 (TABLET01, Anna): 1 x Bier 0,3 [A101]", kasse.Ausgabe())
        Assert.DoesNotContain("[A100]", kasse.Ausgabe())
    End Sub

    <Fact>
    Public Sub Infobeleg_aus_dem_Tisch()
        Oeffne(19, Sub()
                       Druecke("Kaffee")
                       Druecke("Zahlung")
                       Druecke("Infobeleg")
                       ' An info receipt prints the table and closes the dialog. The Kaffee stays
                       ' on the table at 2.90 rather than being billed.
                       Assert.False(F.Visible)
                   End Sub)
        Assert.Contains("Infobeleg Tisch 19, Platz 0 (TABLET01, Anna)" & vbLf & "  1 x Kaffee [A130] je " & Geld(2.9), kasse.Ausgabe())
        Assert.Equal(2.9, Zeile(19, "Kaffee").Preis)
    End Sub

    <Fact>
    Public Sub Rechnung_ganzer_Tisch_oder_Platz()
        Oeffne(20, Sub()
                       Druecke("Bier 0,5")
                       ' The Bier stays on seat 0, while Tee goes to seat 1 and Cola to seat 2.
                       For Each platz In {F.btn_Platz1, F.btn_Platz2}
                           Druecke("Funktionen") : Druecke("Sitzplatz")
                           platz.PerformClick()
                           Druecke("Getränke") : Druecke(If(platz Is F.btn_Platz1, "Tee", "Cola"))
                       Next
                       Druecke("Fertig")
                   End Sub)
        For Each antwort In {"Yes", "No"}
            Oeffne(20, Sub()
                           Assert.True(F.Panel_Sitzplatz.Visible)
                           If antwort = "Yes" Then F.btn_Platz1.PerformClick() Else F.btn_Platz2.PerformClick()
                           Druecke("Zahlung")
                           ' Reset before each payment because demo mode rejects some payments
                           ' depending on this counter (see Demo_Einschraenkungen).
                           DemoModusRechnungszaehler = 0
                           ' The answer to the dialog that appears during Bar decides the scope.
                           ' With "Yes" and seat 1 chosen, bill 1 contains only the Tee. With
                           ' "No", bill 2 covers "Platz alle", starting with the Bier, and the
                           ' table is left empty.
                           Antworte(antwort)
                           Druecke("Bar")
                           Assert.False(F.Visible)
                       End Sub)
        Next
        Assert.Contains("Rechnung Nr. 1 Tisch 20 Terrasse 1, Platz 1 (TABLET01, Anna)" & vbLf & "  1 x Tee", kasse.Ausgabe())
        Assert.Contains("Rechnung Nr. 2 Tisch 20 Terrasse 1, Platz alle (TABLET01, Anna)" & vbLf & "  1 x Bier 0,5", kasse.Ausgabe())
        Assert.Equal("", Opentable(20))
        Assert.Empty(Zeilen())
    End Sub

    <Fact>
    Public Sub Rechnung_aufs_Zimmer_und_mit_Prozenten()
        Gebucht(21, "Bier 0,5")
        Gebucht(22, "Bier 0,5")
        Oeffne(21, Sub()
                       Druecke("Zahlung")
                       ' Armed before Zimmer, because the room form opens modally inside that
                       ' press. Index 1 selects room 102.
                       Wenn(Function() Global.JalneVo.My.MyProject.Forms.frm_ZimmerAuswahl,
                            Sub()
                                Dim z = Global.JalneVo.My.MyProject.Forms.frm_ZimmerAuswahl
                                z.ListBox_Zimmer.SelectedIndex = 1
                                z.btn_beenden.PerformClick()
                            End Sub)
                       Druecke("Zimmer")
                   End Sub)
        Assert.Contains("Auf Zimmer 102 (Buchung 4712, Schmidt Eva), offen " & Geld(4.2), kasse.Ausgabe())
        ' Reset between the two payments so the demo counter cannot reject the discount bill.
        DemoModusRechnungszaehler = 0
        Oeffne(22, Sub()
                       Druecke("Zahlung")
                       Wenn(Function() Global.JalneVo.My.MyProject.Forms.frm_Nummerneingabe,
                            Sub()
                                Dim n = Global.JalneVo.My.MyProject.Forms.frm_Nummerneingabe
                                ' Keys 1 and 0 enter 10 %. On 4.20 this gives a discount of -0.42
                                ' and a payment of 3.78.
                                n.btn_Nr1.PerformClick() : n.btn_Nr0.PerformClick()
                                n.btn_beenden.PerformClick()
                            End Sub)
                       Druecke("Rabatt")
                   End Sub)
        Assert.Contains("Rabatt 10 %: " & Geld(-0.42), kasse.Ausgabe())
        Assert.Contains("Bezahlt " & Geld(3.78) & " mit Zahlart 005 Rabatt", kasse.Ausgabe())
    End Sub

    <Fact>
    Public Sub Kundenkarte_abgewiesen_und_Abbrechen_entsperrt()
        Oeffne(23, Sub()
                       Druecke("Tee")
                       Druecke("Zahlung")
                       ' Armed before the press so the customer-card rejection is confirmed. The
                       ' dialog must then stay open and enabled.
                       Antworte("OK")
                       Druecke("Kundenkarte")
                       Assert.True(F.Visible AndAlso F.Enabled)
                       F.btn_abbrechen.PerformClick()
                       Assert.False(F.Visible)
                   End Sub)
        Assert.DoesNotContain("Rechnung", kasse.Ausgabe())
        ' entsperrt: ein anderes Gerät darf öffnen, der ungesendete Tee ist verworfen
        ProgrammSettings.GeraeteID = "TABLET02"
        Assert.Equal("", Opentable(23))
        Assert.Empty(Zeilen())
        ProgrammSettings.GeraeteID = "TABLET01"
        ' That open has now locked the table for TABLET02, so TABLET01 receives the busy text
        ' instead of an empty string.
        Assert.Equal("Tisch 23 wird auf TABLET02 bearbeitet", Opentable(23))
    End Sub

    <Fact>
    Public Sub Demo_Einschraenkungen()
        Oeffne(24, Sub()
                       Assert.StartsWith("DEMO ", F.lbl_Titel.Text)
                       Assert.Equal(("mit (Demo)", "ohne (Demo)"), (F.btn_mit.Text, F.btn_ohne.Text))
                       ' With the counter at 11, the next article press is the 12th. It raises a
                       ' notice, disables that key and books nothing.
                       DemoTastenZaehler = 11
                       Antworte("OK")
                       Druecke("Cola")                       ' der 12. Artikeldruck legt die Taste still
                       Assert.Equal("DEMO deaktiviert", F.btn3.Text)
                       ' One remaining item means only the total line is listed, so the Cola was
                       ' not added.
                       Assert.Equal(0, F.ListBox_Buchung.Items.Count - 1)
                       Druecke("Bier 0,5")
                       Druecke("Zahlung")
                       ' With the counter set to 1, the next Bar payment is rejected and the form
                       ' stays usable. The second Bar goes through, leaving exactly one bill.
                       DemoModusRechnungszaehler = 1
                       Antworte("OK")
                       Druecke("Bar")                         ' jede zweite von drei Zahlungen wird abgewiesen
                       Assert.True(F.Visible AndAlso F.Enabled)
                       Druecke("Bar")
                   End Sub)
        Assert.Single(kasse.Ausgabe().Split(ChrW(10)), Function(z) z.StartsWith("Rechnung"))
        Assert.Contains("Bezahlt " & Geld(4.2) & " mit Zahlart 002 Bar", kasse.Ausgabe())
    End Sub

    <Fact>
    Public Sub Menge_unter_die_gebuchte_nur_mit_Stornorecht()
        Gebucht(25, "Bier 0,5")
        Oeffne(25, Sub()
                       F.ListBox_Buchung.SelectedIndex = 0
                       F.btn_modifikation.PerformClick()
                       F.btn_Menge.PerformClick()
                       ' Setting the quantity to 0, below the booked 1, needs a storno right that
                       ' Anna lacks. The refusal is confirmed with OK before the quantity keys are
                       ' pressed again.
                       F.btn_DEL.PerformClick() : F.btn_Nr0.PerformClick()   ' Anna hat kein Stornorecht
                       Antworte("OK")
                       F.btn_minusmenge.PerformClick()
                       F.btn_plusmenge.PerformClick()
                       F.btn_preisok.PerformClick()
                       ' After minus and plus, the line's quantity is expected to be 2. The test
                       ' does not send the table; Oeffne closes the dialog afterwards.
                       Assert.Equal(2.0, Zeilen().Single().Menge)
                       Druecke("Speisen") : Druecke("Tagesteller")           ' ein variabler Preis wird weiter getippt
                       F.btn_Nr1.PerformClick() : F.btn_Nr2.PerformClick()
                       F.btn_preisok.PerformClick()
                       Assert.Equal(12.0, Zeilen().Last().Preis)
                   End Sub)
    End Sub

    <Fact>
    Public Sub Leere_Artikelgruppe_bei_Preisebene_und_Modifikator()
        ' Changes the loaded article entries in place. FindIndex returns -1 for an unknown number,
        ' which would make the indexing throw. LoadArtikelTCP in the next test's constructor
        ' reloads the list.
        Artikelliste(Array.FindIndex(Artikelliste, Function(a) a.Artikelnummer = "A100")).Artikelgruppe = ""
        Artikelliste(Array.FindIndex(Artikelliste, Function(a) a.Artikelnummer = "M12")).Artikelgruppe = ""
        Oeffne(26, Sub()
                       Druecke("Zahlung") : Druecke("Preise") : Druecke("Terrasse") : Druecke("Getränke")
                       ' Selecting a price level whose validity depends on the group triggers a
                       ' notice for the group-less Bier. The Bier is still booked.
                       Antworte("OK")
                       Druecke("Bier 0,5")                       ' Gültigkeit 2 prüft die Gruppe
                       Druecke("Speisen")
                       Druecke("Schnitzel")
                       Antworte("OK")
                       F.ListBox_Modifikationen.SelectedIndex = 2   ' extra Sauce ohne Gruppe
                       F.btn_fertig.PerformClick()
                   End Sub)
        Assert.Contains("1 x Bier 0,5 [A100]", kasse.Ausgabe())
        Assert.Contains("1 x extra Sauce [M12]", kasse.Ausgabe())
    End Sub

    <Fact>
    Public Sub Modifikatoren_nach_einer_unbekannten_Nummer()
        ' The unknown first number X99 must not stop the list: M12 and M13 still appear as the two
        ' modifiers.
        Artikelliste(Array.FindIndex(Artikelliste, Function(a) a.Artikelnummer = "A201")).FolgeartikelOpt = "X99,M12,M13"
        Oeffne(27, Sub()
                       Druecke("Speisen")
                       Druecke("Schnitzel")
                       Assert.Equal({"extra Sauce", "Preiselbeeren"}, F.ListBox_Modifikationen.Items.Cast(Of String)().ToArray())
                       F.ListBox_Modifikationen.SelectedIndex = 1
                       F.btn_fertig.PerformClick()
                   End Sub)
        Assert.Contains("1 x Preiselbeeren [M13]", kasse.Ausgabe())
    End Sub

    <Fact>
    Public Sub Fehlerantworten_bei_Lagerstand_Bild_und_Zimmer()
        Oeffne(28, Sub()
                       Druecke("Speisen")
                       ' The canned replies are served in order, one per request: a stock error, a
                       ' picture error, and zero rooms.
                       Using server As New AntwortServer("#TABLET01|CMD_GETLAGERSTAND|ERROR=Lager nicht erreichbar|#",
                                                         "#TABLET01|CMD_PICTURE|ERROR=Bild nicht gespeichert|#",
                                                         "#TABLET01|CMD_GETROOMS|OK|VALUE=0|#")
                           Antworte("OK")
                           Druecke("Kuchen")                     ' der Fehler wird gemeldet, gebucht wird trotzdem
                           ' A failed stock lookup is reported, marks the key as "(aus)" and still
                           ' books the Kuchen.
                           Assert.Equal("Kuchen (aus)", F.btn9.Text)
                           F.btn_modifikation.PerformClick()
                           F.btn_Handschriftlich.PerformClick()
                           Maus("Down", 100, 100) : Maus("Move", 300, 100) : Maus("Up", 300, 100)
                           Antworte("OK")
                           F.btn_Speichern.PerformClick()
                           ' Because the picture was not saved, the line keeps no image name.
                           Assert.True(String.IsNullOrEmpty(Zeilen().Single(Function(z) z.Bezeichnung = "Kuchen").HandschriftlichBildName))
                           F.btn_AenderungAbbrechen.PerformClick()
                           Druecke("Zahlung")
                           Antworte("OK")
                           Druecke("Zimmer")                     ' ohne Hotelanbindung keine Abrechnung
                           Assert.True(F.Visible AndAlso F.Enabled)
                           ' With zero rooms, no billing request may reach the server, and the
                           ' dialog stays open and enabled.
                           Assert.DoesNotContain(server.Anfragen, Function(a) a.Contains("CMD_BILLING"))
                       End Using
                       ' Points the client back at the register server before the dialog closes
                       ' and Oeffne's follow-up calls run.
                       ProgrammSettings.Portnummer = kasse.Port
                   End Sub)
    End Sub

    <Theory, InlineData(False), InlineData(True)>
    Public Sub Abgelehnte_Prozente_speichern_und_entsperren_den_Tisch(leer As Boolean)
        Oeffne(29, Sub()
                       Druecke("Tee")
                       Druecke("Zahlung")
                       Wenn(Function() Global.JalneVo.My.MyProject.Forms.frm_Nummerneingabe,
                            Sub()
                                Dim n = Global.JalneVo.My.MyProject.Forms.frm_Nummerneingabe
                                ' With leer False, keys 1, 5 and 0 enter 150. With True, nothing
                                ' is entered. Both inputs are rejected with a notice that is
                                ' confirmed with OK.
                                If Not leer Then n.btn_Nr1.PerformClick() : n.btn_Nr5.PerformClick() : n.btn_Nr0.PerformClick()
                                n.btn_beenden.PerformClick()
                            End Sub)
                       Antworte("OK")
                       Druecke("Rabatt")
                       Assert.False(F.Visible)
                   End Sub)
        ' In both cases the Tee was saved, no bill was made and the table was unlocked, which is
        ' why TABLET02 can open it.
        Assert.DoesNotContain("Rechnung", kasse.Ausgabe())
        ProgrammSettings.GeraeteID = "TABLET02"
        Assert.Equal("", Opentable(29))
        ProgrammSettings.GeraeteID = "TABLET01"
        Assert.Equal(1.0, Zeilen().Single(Function(z) z.Bezeichnung = "Tee").Menge)
    End Sub

    <Fact>
    Public Sub Kumuliert_senden_bucht_eine_gebuchte_Zeile_nicht_noch_einmal()
        ' The flag is global and is switched back to False after the checks, so later tests do not
        ' send cumulatively.
        ArtikelKumuliertSenden = True
        Gebucht(30, "Bier 0,5")
        Gebucht(30, "Bier 0,5")
        Oeffne(30, Sub()
                       F.ListBox_Buchung.SelectedIndex = 0
                       F.btn_Plus.PerformClick()
                       Druecke("Fertig")
                   End Sub)
        ArtikelKumuliertSenden = False
        ' Three journal lines each read "1 x Bier 0,5": one per send plus one for Plus on the
        ' already booked line. None of them may combine into "2 x".
        Assert.Equal(3, kasse.Ausgabe().Split(ChrW(10)).Count(Function(z) z.StartsWith("Journal Tisch 30") AndAlso z.Contains(": 1 x Bier 0,5")))
        Assert.DoesNotContain("2 x Bier 0,5", kasse.Ausgabe())
    End Sub

    <Fact>
    Public Sub Bilddatei_wird_nach_dem_Umwandeln_freigegeben()
        Dim datei = IO.Path.GetTempFileName()
        IO.File.WriteAllBytes(datei, {1, 2, 3})
        ' The bytes 1, 2, 3 encode in Base64 to "AQID".
        Assert.Equal("AQID", F.ImageFileToBase64(datei))
        ' Opening with FileShare.None succeeds only if ImageFileToBase64 has already closed its
        ' handle; otherwise it throws an IOException.
        Using IO.File.Open(datei, IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.None) : End Using
        IO.File.Delete(datei)
    End Sub

End Class
