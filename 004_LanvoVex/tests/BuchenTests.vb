' The booking form frm_buchen against the register stand-in, in demo mode, as a user reaches it: login on the
' main form, Start, table number on the overview's keypad, "öffnen". The steps run inside the open form; each
' job ends with what the register holds (its rows, journal, receipts).
Public Class BuchenTests
    Implements IClassFixture(Of KasseFixture)
    Private ReadOnly Kasse As KasseStandIn
    ''' <summary>
    ''' First exception raised in any step block. ImDialog fills it only while it is empty; AmTisch
    ''' throws it wrapped and resets it to Nothing, so each failure is reported once and the next
    ''' visit starts clean.
    ''' </summary>
    Private Fehler As Exception

    Public Sub New(f As KasseFixture)
        Kasse = f.Kasse
        Settings.GeraeteID = "TABLET01" : Settings.Serveradresse = "127.0.0.1" : Settings.Portnummer = Kasse.Port
        Settings.TCPTimeout = 10 : Settings.ZweimalVersuchen = False : Settings.Handelskassenmodus = False
        Settings.AlternativeNavigation = False : Settings.KommunikationsHinweis = False
        LadeSettings()
    End Sub

    ' Runs the steps once the modal form has loaded and its loop runs (Shown comes only once per instance under
    ' Mono, Load every time), then closes it if still open. A failing step is re-thrown by AmTisch.
    Private Sub ImDialog(f As Form, schritte As Action)
        ' Declared as Nothing first so the lambda can name itself in RemoveHandler. After the
        ' first Load the handler is gone, and a later Load of the same instance runs only handlers
        ' registered afresh.
        Dim h As EventHandler = Nothing
        h = Sub(s, e)
                RemoveHandler f.Load, h
                ' BeginInvoke queues the steps behind the Load event, so they run once the form's
                ' loop processes them rather than inside Load. An exception is stored in Fehler
                ' instead of escaping into that loop.
                f.BeginInvoke(New MethodInvoker(Sub()
                                                    Try
                                                        schritte()
                                                    Catch ex As Exception
                                                        If Fehler Is Nothing Then Fehler = ex
                                                    End Try
                                                    ' Closing a form that is still visible ends its
                                                    ' modal loop, so the code that showed it goes on and
                                                    ' the test cannot hang; steps that close the form
                                                    ' themselves skip this.
                                                    If f.Visible Then f.Close()
                                                End Sub))
            End Sub
        AddHandler f.Load, h
    End Sub

    ' Login, Start, the table typed on the overview and opened; the steps run in frm_buchen; then "abmelden".
    ' Each visit starts like a fresh program start (the demo counters at 0).
    Private Sub AmTisch(tisch As Integer, schritte As Action(Of frm_buchen), Optional code As String = "1111")
        ' Setting the My.Forms default instances to Nothing makes the next access create new
        ' forms, so each visit gets fresh controls and fresh Load handlers.
        Forms.frm_Tischuebersicht = Nothing : Forms.frm_buchen = Nothing
        ' The instances are read before the overview is shown, so the handlers below attach to
        ' exactly the forms the program will open.
        Dim t = Forms.frm_Tischuebersicht, b = Forms.frm_buchen
        Dim h = HauptformTests.Hauptform(code)
        DemoTastenZaehler = 0 : DemoModusRechnungszaehler = 0
        ' Both step blocks are registered before anything is shown. The overview's Load runs
        ' first, and its öffnen click opens frm_buchen, whose Load runs the given steps; abmelden
        ' is pressed once the öffnen click has returned.
        ImDialog(b, Sub() schritte(b))
        ImDialog(t, Sub()
                        t.btn_DEL.PerformClick()
                        ' After btn_DEL empties the field, each digit of the table number presses
                        ' its keypad button, so table 21 presses btn_Nr2 and then btn_Nr1.
                        For Each c In tisch.ToString
                            CType(t.Controls.Find("btn_Nr" & c, True)(0), Button).PerformClick()
                        Next
                        t.btn_oeffnen.PerformClick()
                        t.btn_abmelden.PerformClick()
                    End Sub)
        ' The click shows the overview. By the time it and Close return, both step blocks have run
        ' and any failure sits in Fehler.
        h.btn_Tischuebersicht.PerformClick()
        h.Close()
        ' Rethrowing here makes an assertion that failed inside the form fail the test, with the
        ' original exception kept as the inner one.
        If Fehler IsNot Nothing Then
            Dim ex = Fehler : Fehler = Nothing
            Throw New Exception("in der Buchungsmaske: " & ex.Message, ex)
        End If
    End Sub

    ' Presses the visible touch key with this caption.
    Private Shared Sub Taste(b As frm_buchen, text As String)
        For Each c As Control In b.Panel_Touchtasten.Controls
            If c.Text = text AndAlso c.Height > 0 AndAlso c.Width > 0 Then CType(c, Button).PerformClick() : Return
        Next
        Throw New Exception("keine Taste " & text)
    End Sub

    ' Answers the next dialog the program does not make itself (MessageBox, VB's InputBox): fills its text
    ' box, presses the button. Used only where the job has no path without such a box.
    Private Shared Function Antworte(knopf As String, Optional eingabe As String = Nothing) As Timer
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               ' A modal form whose type lies outside the LanvoVex namespace is
                               ' taken to be the foreign dialog. Ticks that come before it appears
                               ' return early and keep polling.
                               Dim box = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Modal AndAlso x.GetType().Namespace <> "LanvoVex")
                               If box Is Nothing Then Return
                               ' Stopping first keeps a later tick from answering a second box.
                               t.Stop()
                               ' Single requires exactly one text box on the dialog, as an
                               ' InputBox has.
                               If eingabe IsNot Nothing Then box.Controls.OfType(Of TextBox).Single().Text = eingabe
                               box.Controls.OfType(Of Button).First(Function(k) k.Text = knopf).PerformClick()
                           End Sub
        t.Start()
        Return t
    End Function

    ' What the register holds for the table (read with OPENTABLE, then unlocked again).
    Private Shared Function Kassenzeilen(tisch As Integer) As List(Of TischArtikel)
        Assert.Equal("", Opentable(tisch))
        Assert.Equal("", SperreTisch(tisch, "0"))
        ' Rows sit at indexes 1 through MaxArtikelAufTischLoaded, so index 0 is skipped; a table
        ' with no rows gives an empty list.
        Return TischArtikelListe.Skip(1).Take(MaxArtikelAufTischLoaded).ToList()
    End Function

    ''' <summary>
    ''' Calls the protected OnMouseDown, OnMouseMove or OnMouseUp through reflection, with the left
    ''' button at (x, y), so the control's mouse handlers run without a real pointer.
    ''' </summary>
    Private Shared Sub Maus(c As Control, ereignis As String, x As Integer, y As Integer)
        GetType(Control).GetMethod("OnMouse" & ereignis, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(c, {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
    End Sub

    ''' <summary>
    ''' Builds a booking-list line as the form shows it: the quantity right-aligned in two
    ''' characters, the name padded to 20, and the price with two decimals padded to 6. For ("2",
    ''' "Bier 0,5", 4.2) that is " 2 Bier 0,5", twelve spaces, one space, then "  4.20" or "  4,20"
    ''' depending on the current culture.
    ''' </summary>
    Private Shared Function Listenzeile(menge As String, bezeichnung As String, preis As Double) As String
        Return Strings.Right(" " & menge, 2) & " " & bezeichnung.PadRight(20) & " " & FormatNumber(preis, 2).PadLeft(6)
    End Function

    <Fact>
    Public Sub Tisch_oeffnen_zeigt_die_Zeilen_der_Kasse()
        ' Two units are booked before the visit, so the list shows a single line for them and a
        ' total of 2 × 4.20 = 8.40.
        HauptformTests.Buche(21, 2)
        Dim liste As New List(Of String), titel As String = "", sitzplaetze As Boolean = True
        AmTisch(21, Sub(b)
                        liste.AddRange(b.ListBox_Buchung.Items.Cast(Of String))
                        titel = b.lbl_Titel.Text
                        sitzplaetze = b.Panel_Sitzplatz.Visible
                    End Sub)
        Assert.Equal({Listenzeile("2", "Bier 0,5", 4.2), "   GESAMTSUMME: " & FormatNumber(8.4, 2)}, liste.ToArray())
        Assert.Equal("DEMO Chef" & vbNewLine & "Tisch: 21 Terrasse 2", titel)
        ' With every row on seat 0 the seat panel stays hidden;
        ' Sitzplaetze_waehlen_und_zusammenfuehren shows it appearing once a seat is used.
        Assert.False(sitzplaetze)
    End Sub

    <Fact>
    Public Sub Touchtasten_Seiten_Menueebenen_Folge_und_Modifikatorartikel_Lagerstand_und_freier_Preis()
        Dim seiten As New List(Of String), lager As String = "", preisfeld As Boolean
        AmTisch(22, Sub(b)
                        ' The first and fourth level buttons are expected to read Getränke and
                        ' Zahlung.
                        seiten.Add(b.btn_Ebene1.Text & "/" & b.btn_Ebene4.Text)
                        Taste(b, "Bier 0,5")
                        Taste(b, "Apfelsaft")
                        ' After booking, the key's caption carries a stock figure and is expected
                        ' to start with "Apfelsaft (noch ".
                        lager = b.btn5.Text
                        Taste(b, "Speisen")
                        ' On the Speisen page the second key is expected to have width 0, and that
                        ' width is recorded as it stands.
                        seiten.Add(b.btn1.Text & "/" & b.btn2.Width)
                        Taste(b, "Gulasch")
                        Taste(b, "Beilagen")
                        Taste(b, "mit Zwiebel")
                        Taste(b, "Zurück")
                        Taste(b, "Tagesteller")
                        ' Tagesteller opens the price input instead of booking at once. The row is
                        ' booked at the typed 8 and keeps 9.90 in Normalpreis.
                        preisfeld = b.Panel_Inputbox.Visible
                        b.TextBox_preis.Text = "8"
                        b.btn_preisok.PerformClick()
                        b.btn_Ebene4.PerformClick()
                        seiten.Add(b.btn1.Text)
                        ' btn_zurueck leaves the page that starts with Infobeleg and shows the
                        ' earlier article page again, whose first key is Bier 0,5.
                        b.btn_zurueck.PerformClick()
                        seiten.Add(b.btn1.Text)
                        ' Fertig sends the six rows and closes the form; Kassenzeilen then reads
                        ' them back from the register.
                        Taste(b, "Fertig")
                    End Sub)
        Assert.Equal({"Getränke/Zahlung", "Küche/0", "Infobeleg", "Bier 0,5"}, seiten.ToArray())
        Assert.StartsWith("Apfelsaft (noch ", lager)
        Assert.True(preisfeld)
        Dim z = Kassenzeilen(22)
        Assert.Equal({"Bier 0,5", "Apfelsaft 0,25", "Gulasch", "Semmel", "mit Zwiebel", "Tagesteller"}, z.Select(Function(r) r.Bezeichnung).ToArray())
        ' Semmel is not linked (-1), while mit Zwiebel carries Gulasch's InterneID, which ties the
        ' modifier to its main row.
        Assert.Equal(-1, z(3).InterneSubID)
        Assert.Equal(z(2).InterneID, z(4).InterneSubID)
        Assert.Equal(8.0, z(5).Preis)
        Assert.Equal(9.9, z(5).Normalpreis)
    End Sub

    <Fact>
    Public Sub Preisebenen_Prozente_und_Gueltigkeit_je_Artikelgruppe()
        Dim gebucht As New List(Of String), titel As String = ""
        AmTisch(23, Sub(b)
                        Dim buche = Sub(ebene As String, artikel As String)
                                        ' Each booking picks a price level under Preise on page 4,
                                        ' goes back to page 1, books the article, and records the
                                        ' newest row, found at index MaxArtikelAufTischLoaded.
                                        b.btn_Ebene4.PerformClick() : Taste(b, "Preise") : Taste(b, ebene)
                                        b.btn_Ebene1.PerformClick() : Taste(b, artikel)
                                        With TischArtikelListe(MaxArtikelAufTischLoaded)
                                            gebucht.Add(.Bezeichnung & "=" & .Preis.ToString("0.00", Globalization.CultureInfo.InvariantCulture))
                                        End With
                                    End Sub
                        buche("Happy Hour", "Bier 0,5")
                        ' Read after the first Happy Hour booking: the title shows that booking
                        ' with its count in brackets.
                        titel = b.lbl_Titel.Text
                        buche("Happy Hour", "Cola")
                        buche("Personal", "Bier 0,5")
                        buche("Personal", "Apfelsaft")
                        buche("Terrasse", "Kaffee")
                        ' Changing the article group of entry 3 in Preisebenen moves the next
                        ' Kaffee booking under the same selection from 3.10 to 2.90.
                        Preisebenen(3).Artikelgruppe = 2
                        buche("Terrasse", "Kaffee")
                        buche("Normalpreis", "Bier 0,5")
                        ' Cancelling sends nothing, so the register table stays empty even though
                        ' seven rows were booked in the form.
                        b.btn_abbrechen.PerformClick()
                    End Sub)
        ' Happy Hour takes Bier 0,5 from 4.20 to 3.36, which is 4.20 × 0.8, and adds the HH
        ' prefix; Cola stays at 3.00. Personal changes both the name and the price of Bier but
        ' leaves Apfelsaft at 2.90.
        Assert.Equal({"HH Bier 0,5=3.36", "Cola 0,33=3.00", "Bier 0,5 (Personal)=3.00", "Apfelsaft 0,25=2.90",
                      "Kaffee=3.10", "Kaffee=2.90", "Bier 0,5=4.20"}, gebucht.ToArray())
        Assert.Equal("DEMO Bier 0,5 (1)" & vbNewLine & "Tisch: 23 ", titel)
        Assert.Empty(Kassenzeilen(23))
    End Sub

    <Fact>
    Public Sub Zeile_waehlen_und_eins_dazu()
        HauptformTests.Buche(24, 1)
        Dim texte As New List(Of String)
        AmTisch(24, Sub(b)
                        ' Selecting the first row relabels Storno and the modification key with
                        ' that row's article name.
                        b.ListBox_Buchung.SelectedIndex = 0
                        texte.Add(b.btn_Storno.Text)
                        texte.Add(b.btn_modifikation.Text)
                        ' Plus adds one unit to the selected row, so the register then holds a
                        ' single row of quantity 2 rather than a second row.
                        b.btn_Plus.PerformClick()
                        texte.Add(b.lbl_Titel.Text.Split(Chr(13))(0))
                        b.btn_fertig.PerformClick()
                    End Sub)
        Assert.Equal({"Storno" & vbCrLf & "Bier 0,5", "Änderung Bier 0,5", "DEMO 2x Bier 0,5"}, texte.ToArray())
        Assert.Equal(2.0, Kassenzeilen(24).Single().Menge)
    End Sub

    <Fact>
    Public Sub Aenderung_Sitzplatz_Gang_Text_Modifikatoren_Preis_und_Menge()
        Dim mods As New List(Of String), unterliste As New List(Of String), panel As Boolean
        AmTisch(25, Sub(b)
                        b.btn_Ebene2.PerformClick()
                        Taste(b, "Schnitzel")
                        ' Booking Schnitzel opens the change panel at once, filled with its
                        ' modifier list.
                        panel = b.Panel_Aenderungen.Visible
                        mods.AddRange(b.ListBox_Modifikationen.Items.Cast(Of String))
                        ' Pressing mehr or weniger and then selecting an entry books that modifier
                        ' as "mehr …" with quantity 1 or "weniger …" with quantity -1, as the
                        ' register rows show.
                        b.btn_mehr.PerformClick() : b.ListBox_Modifikationen.SelectedIndex = 3
                        b.btn_weniger.PerformClick() : b.ListBox_Modifikationen.SelectedIndex = 2
                        ' Entry 4, extra*, replaces the list with a two-entry sub-list. Choosing
                        ' its first entry books "extra  extra Sauce", with the double space kept
                        ' as built.
                        b.ListBox_Modifikationen.SelectedIndex = 4
                        unterliste.AddRange(b.ListBox_Modifikationen.Items.Cast(Of String))
                        b.ListBox_Modifikationen.SelectedIndex = 0
                        ' Seat, course and extra text go on the main row. The price change and one
                        ' quantity plus then give price 15 and quantity 2.
                        b.ComboBox_Sitzplatz.Text = "3" : b.ComboBox_Gangfolge.Text = "2" : b.TextBox_Zusatztext.Text = "gut durch"
                        b.btn_Preisaenderung.PerformClick()
                        b.TextBox_preis.Text = "15" : b.btn_preisok.PerformClick()
                        b.btn_Menge.PerformClick()
                        b.btn_plusmenge.PerformClick() : b.btn_preisok.PerformClick()
                        ' Confirming the quantity also closes the change panel.
                        Assert.False(b.Panel_Aenderungen.Visible)
                        b.btn_fertig.PerformClick()
                    End Sub)
        Assert.True(panel)
        Assert.Equal({"mit Zwiebel", "ohne Zwiebel", "extra Sauce", "Preiselbeeren", "extra*"}, mods.ToArray())
        Assert.Equal({"extra Sauce", "Preiselbeeren"}, unterliste.ToArray())
        Dim z = Kassenzeilen(25)
        With z(0)
            Assert.Equal({"Schnitzel", "gut durch", "2"}, {.Bezeichnung, .Zusatztext, .Speisenfolge})
            Assert.Equal({15.0, 2.0, 3.0}, {.Preis, .Menge, .Untertisch})
        End With
        Assert.Equal({"mehr Preiselbeeren=1", "weniger extra Sauce=-1", "extra  extra Sauce=1"}, z.Skip(1).Select(Function(r) r.Bezeichnung & "=" & r.Menge).ToArray())
        ' All three modifier rows point to the main row through InterneSubID.
        Assert.All(z.Skip(1), Sub(r) Assert.Equal(z(0).InterneID, r.InterneSubID))
    End Sub

    <Fact>
    Public Sub Handschriftliche_Notiz_zeichnen_loeschen_speichern()
        Dim zustand As New List(Of Boolean), lage As Rectangle, name As String = ""
        AmTisch(26, Sub(b)
                        Taste(b, "Bier 0,5")
                        b.btn_modifikation.PerformClick()
                        b.btn_Handschriftlich.PerformClick()
                        Dim p = b.PictureBox_Handschriftlich
                        ' The drawing area is expected to span the panel's full width from x 0,
                        ' and the picture box's 730 pixels from y 70.
                        lage = New Rectangle(b.Panel_handschriftlich.Left, p.Top, b.Panel_handschriftlich.Width, p.Height)
                        Dim punkt = Function() CType(p.Image, Bitmap).GetPixel(150, 100).ToArgb() = Color.Black.ToArgb()
                        ' Dragging from (100,100) to (200,100) draws through pixel (150,100),
                        ' which punkt checks for black; after löschen that pixel is no longer
                        ' black.
                        Maus(p, "Down", 100, 100) : Maus(p, "Move", 200, 100) : Maus(p, "Up", 200, 100)
                        zustand.Add(punkt())
                        b.btn_loeschen.PerformClick()
                        zustand.Add(punkt())
                        Maus(p, "Down", 100, 100) : Maus(p, "Move", 200, 100) : Maus(p, "Up", 200, 100)
                        b.btn_Speichern.PerformClick()
                        zustand.Add(b.Panel_handschriftlich.Visible)
                        name = TischArtikelListe(1).HandschriftlichBildName
                        b.btn_fertig.PerformClick()
                    End Sub)
        Assert.Equal(New Rectangle(0, 70, 1280, 730), lage)
        Assert.Equal({True, False, False}, zustand.ToArray())
        Assert.Equal("B26_1", name)
        Assert.True(Kasse.WarteAufAusgabe("Bild B26_1 gespeichert"))
    End Sub

    <Fact>
    Public Sub Sitzplaetze_waehlen_und_zusammenfuehren()
        Dim farben As New List(Of Color), liste As New List(Of String)
        AmTisch(27, Sub(b)
                        Taste(b, "Bier 0,5")
                        ' Choosing seat 3 sends the later bookings there, so the register holds
                        ' Bier on seat 0 and Kaffee on seat 3.
                        b.btn_Sitzplatz.PerformClick()
                        Assert.True(b.Panel_Sitzplatz.Visible)
                        Assert.Equal("Tisch 27/3", b.btn_Platz3.Text)
                        b.btn_Platz3.PerformClick()
                        Taste(b, "Kaffee")
                        b.btn_fertig.PerformClick()
                    End Sub)
        Assert.Equal({0.0, 3.0}, Kassenzeilen(27).Select(Function(r) CDbl(r.Untertisch)).ToArray())
        AmTisch(27, Sub(b)
                        ' Reopening a table that has a seated row shows the seat panel at once,
                        ' with seat 3 yellow and seat 1 light yellow.
                        Assert.True(b.Panel_Sitzplatz.Visible)
                        farben.Add(b.btn_Platz3.BackColor) : farben.Add(b.btn_Platz1.BackColor)
                        ' After all seats are shown, the merge key on page 3 moves every row to
                        ' seat 0, and the list's second line shows Kaffee without a seat mark.
                        b.btn_AlleZeigen.PerformClick()
                        b.btn_Ebene3.PerformClick()
                        Taste(b, "Sitzplätze zusammenführen")
                        liste.AddRange(b.ListBox_Buchung.Items.Cast(Of String))
                        b.btn_fertig.PerformClick()
                    End Sub)
        Assert.Equal({Color.Yellow, Color.LightYellow}, farben.ToArray())
        Assert.Equal(Listenzeile("1", "Kaffee", 2.9), liste(1))
        Assert.Equal({0.0, 0.0}, Kassenzeilen(27).Select(Function(r) CDbl(r.Untertisch)).ToArray())
    End Sub

    <Fact>
    Public Sub Tisch_splitten_und_Teilabrechnung_eines_Platzes()
        HauptformTests.Buche(28, 3)
        Dim splitt As New List(Of String), wieder As Boolean
        AmTisch(28, Sub(b)
                        ' The split panel lists the rows. tauschen moves one unit of the selected
                        ' row to the source seat, shown as #1 with quantity 1.
                        b.btn_tischsplitten.PerformClick()
                        Assert.True(b.Panel_Splitt.Visible)
                        b.ListBox_Splitt.SelectedIndex = 0
                        splitt.Add(b.ListBox_Splitt.Items(0).ToString())
                        b.btn_tauschen.PerformClick()
                        splitt.Add(b.ComboBox_quellplatz.Text & ":" & b.ListBox_Splitt.Items(0).ToString())
                        ' Teilabrechnung bills seat 1 on its own.
                        b.Button_Teilabrechnung.PerformClick()
                        splitt.Add(b.lbl_Titel.Text.Replace(vbNewLine, " "))
                        ' The handler from AmTisch has already removed itself, so this fresh one
                        ' is the only one run when the form loads again after payment; it records
                        ' whether the split panel reappears.
                        ImDialog(b, Sub() wieder = b.Panel_Splitt.Visible)
                        Taste(b, "Bar")
                    End Sub)
        Assert.Equal({Listenzeile("2", "Bier 0,5", 4.2), "1:" & Listenzeile("1", "#1 Bier 0,5", 4.2), "Teilabrechnung Tisch 28/1"}, splitt.ToArray())
        Assert.True(wieder)
        ' The receipt covers one Bier on seat 1, while the register keeps two on seat 0.
        Assert.Matches("Rechnung Nr\. \d+ Tisch 28, Platz 1 \(TABLET01, Chef\)\n  1 x Bier 0,5 \[A100\]", Kasse.Ausgabe())
        Dim z = Kassenzeilen(28).Single()
        Assert.Equal({2.0, 0.0}, {z.Menge, CDbl(z.Untertisch)})
    End Sub

    <Fact>
    Public Sub Ferndisplay_abrufen()
        Dim zeilen As New List(Of String)
        AmTisch(29, Sub(b)
                        b.btn_Ebene2.PerformClick()
                        ' The first visit books and sends Suppe; the second recalls it from the
                        ' remote display.
                        Taste(b, "Suppe")
                        b.btn_fertig.PerformClick()
                    End Sub)
        AmTisch(29, Sub(b)
                        b.btn_Ebene3.PerformClick()
                        Taste(b, "Ferndisplay Abruf")
                        ' The recall panel is expected to lie over the booking list with a height
                        ' of 740.
                        Assert.Equal(New Rectangle(b.ListBox_Buchung.Left, b.ListBox_Buchung.Top, b.ListBox_Buchung.Width, 740), b.Panel_Fernabruf.Bounds)
                        b.ListBox_Fernabruf.SelectedIndex = 0
                        zeilen.AddRange(b.ListBox_Fernabruf.Items.Cast(Of String))
                        b.btn_annoncieren.PerformClick()
                        Assert.False(b.Panel_Fernabruf.Visible)
                    End Sub)
        Assert.Equal({"# 1 x Suppe"}, zeilen.ToArray())
        Assert.True(Kasse.WarteAufAusgabe("Ferndisplay Kueche: Tisch 29 1 x Suppe abgerufen"))
    End Sub

    <Fact>
    Public Sub Artikelliste_Suche_Allergene_und_Barcode()
        Dim knopf As String = "", ohneA As New List(Of String), ohneG As New List(Of String), meldung As String = ""
        AmTisch(30, Sub(b)
                        ' The article list shows every loaded article. Picking "A203 Salat" turns
                        ' the modification key into "A203 buchen", which books the article.
                        b.btn_Artikelliste.PerformClick()
                        Assert.True(b.ListBox_Artikel.Visible)
                        Assert.Equal(MaxArtikelAnzahlLoaded, b.ListBox_Artikel.Items.Count)
                        b.ListBox_Artikel.SelectedIndex = b.ListBox_Artikel.Items.IndexOf("A203 Salat")
                        knopf = b.btn_modifikation.Text
                        b.btn_modifikation.PerformClick()
                        b.btn_Ebene3.PerformClick()
                        Taste(b, "Artikelsuche")
                        Assert.True(b.ListBox_Artikel.Visible)
                        b.btn_Ebene3.PerformClick()
                        ' With A chosen, the list includes Salat but not Bier 0,5. Emptying the
                        ' second filter leaves only G for the second list, which does include Bier
                        ' 0,5.
                        Taste(b, "Allergiker Artikelsuche")
                        Assert.True(b.Panel_Allergiker.Visible)
                        b.ComboBox_Allergiker1.SelectedItem = "A"
                        ohneA.AddRange(b.ListBox_Allergiker.Items.Cast(Of String))
                        b.ComboBox_Allergiker2.Text = ""
                        b.ComboBox_Allergiker1.SelectedItem = "G"
                        ohneG.AddRange(b.ListBox_Allergiker.Items.Cast(Of String))
                        b.btn_allergikerAbbrechen.PerformClick()
                        Taste(b, "Barcodescanner")
                        ' scanne types the code and raises OnKeyUp with Enter through reflection,
                        ' as a scanner ending its input would.
                        Dim scanne = Sub(code As String)
                                         b.textbox_Barcode.Text = code
                                         GetType(Control).GetMethod("OnKeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                                             Invoke(b.textbox_Barcode, {New KeyEventArgs(Keys.Enter)})
                                     End Sub
                        ' After 4711 the label reads "nicht gefunden - nochmal scannen". The
                        ' register ends with only Salat and Cola 0,33, so exactly one of the scans
                        ' booked a row.
                        scanne("")
                        scanne("900123400001")
                        scanne("4711")
                        meldung = b.Label8.Text
                        scanne("5449000000996")
                        b.Button_BarcodeSchliessen.PerformClick()
                        b.btn_fertig.PerformClick()
                    End Sub)
        Assert.Equal("A203 buchen", knopf)
        Assert.Contains("Salat", ohneA)
        Assert.DoesNotContain("Bier 0,5", ohneA)
        Assert.Contains("Bier 0,5", ohneG)
        Assert.Equal("nicht gefunden - nochmal scannen", meldung)
        Assert.Equal({"Salat", "Cola 0,33"}, Kassenzeilen(30).Select(Function(r) r.Bezeichnung).ToArray())
    End Sub

    <Fact>
    Public Sub Infobeleg_aus_dem_Tisch()
        HauptformTests.Buche(31, 1)
        AmTisch(31, Sub(b)
                        Taste(b, "Cola")
                        b.btn_Ebene4.PerformClick()
                        ' Infobeleg prints the rows and closes the form, after which the register
                        ' holds both rows, Cola included.
                        Taste(b, "Infobeleg")
                        Assert.False(b.Visible)
                    End Sub)
        Assert.Matches("Infobeleg Tisch 31, Platz 0 \(TABLET01, Chef\)\n  1 x Bier 0,5 \[A100\].*\n  1 x Cola 0,33 \[A110\]", Kasse.Ausgabe())
        Assert.Equal(2, Kassenzeilen(31).Count)
    End Sub

    <Fact>
    Public Sub Rechnung_eines_Platzes_aufs_Zimmer_und_mit_Prozenten()
        AmTisch(32, Sub(b)
                        Taste(b, "Bier 0,5")
                        ' Seat 2 gets Kaffee. Once the confirmation box is answered Yes, paying
                        ' with Bar bills only that seat, so Bier stays on the table.
                        b.btn_Sitzplatz.PerformClick() : b.btn_Platz2.PerformClick()
                        Taste(b, "Kaffee")
                        b.btn_Ebene4.PerformClick()
                        Using Antworte("Yes")
                            Taste(b, "Bar")
                        End Using
                    End Sub)
        Assert.Matches("Rechnung Nr\. \d+ Tisch 32, Platz 2 .*\n  1 x Kaffee .*\n  Summe .*\n  Bezahlt .* mit Zahlart 002 Bar", Kasse.Ausgabe())
        Assert.Equal("Bier 0,5", Kassenzeilen(32).Single().Bezeichnung)

        For Each tisch In {33, 34} : HauptformTests.Buche(tisch, 1) : Next
        ' Pays a table that has one booked row, using a key on page 4, and expects the table to be
        ' empty afterwards.
        Dim zahle = Sub(tisch As Integer, zahlart As String)
                        AmTisch(tisch, Sub(b)
                                           b.btn_Ebene4.PerformClick()
                                           Taste(b, zahlart)
                                       End Sub)
                        Assert.Empty(Kassenzeilen(tisch))
                    End Sub

        Forms.frm_ZimmerAuswahl = Nothing
        Dim z = Forms.frm_ZimmerAuswahl
        ' A fresh room dialog picks its second entry, which the receipt then shows as room 102,
        ' booking 4712.
        ImDialog(z, Sub()
                        z.ListBox_Zimmer.SelectedIndex = 1
                        z.btn_beenden.PerformClick()
                    End Sub)
        zahle(33, "Zimmer")
        Assert.Contains("mit Zahlart 004 Zimmer" & vbLf & "  Auf Zimmer 102 (Buchung 4712, Schmidt Eva)", Kasse.Ausgabe())

        Forms.frm_Nummerneingabe = Nothing
        Dim n = Forms.frm_Nummerneingabe
        ' Typing 1 and 0 into the number entry gives a 10 % discount on the Rabatt payment.
        ImDialog(n, Sub()
                        n.btn_Nr1.PerformClick() : n.btn_Nr0.PerformClick()
                        n.btn_beenden.PerformClick()
                    End Sub)
        zahle(34, "Rabatt")
        Assert.Matches("Tisch 34, Platz 0 .*\n.*\n  Summe .*\n  Rabatt 10 %: .*\n  Bezahlt .* mit Zahlart 005 Rabatt", Kasse.Ausgabe())
    End Sub

    <Fact>
    Public Sub Abgebrochene_Zahlung_speichert_den_Tisch()
        Forms.frm_ZimmerAuswahl = Nothing : Forms.frm_Nummerneingabe = Nothing
        Dim z = Forms.frm_ZimmerAuswahl, n = Forms.frm_Nummerneingabe
        ' Each attempt books one Bier on table 3 and starts a payment. Its dialog is either
        ' cancelled or answered, and the message box that follows is answered OK.
        Dim zahle = Sub(zahlart As String, dialog As Form, eingabe As Action)
                        ImDialog(dialog, eingabe)
                        AmTisch(3, Sub(b)
                                       Taste(b, "Bier 0,5")
                                       b.btn_Ebene4.PerformClick()
                                       Using Antworte("OK")
                                           Taste(b, zahlart)
                                       End Using
                                   End Sub)
                    End Sub
        zahle("Zimmer", z, Sub() z.btn_Abbruch.PerformClick())
        zahle("Rabatt", n, Sub() n.btn_Abbruch.PerformClick())
        ' Even with 150 entered as a discount, the table is not settled.
        zahle("Rabatt", n, Sub()
                               n.btn_Nr1.PerformClick() : n.btn_Nr5.PerformClick() : n.btn_Nr0.PerformClick()
                               n.btn_beenden.PerformClick()
                           End Sub)
        ' All three attempts leave their rows behind, so the table holds three.
        Assert.Equal(3, Kassenzeilen(3).Count)
    End Sub

    <Fact>
    Public Sub Menge_unter_die_gebuchte_nur_mit_Stornorecht()
        Dim preisfeld As Boolean
        HauptformTests.Buche(2, 2)
        AmTisch(2, Sub(b)
                       ' The operator with code 2222 tries to lower a sent quantity of 2 to 1; the
                       ' message box that follows is answered, and the register keeps 2.
                       b.ListBox_Buchung.SelectedIndex = 0
                       b.btn_modifikation.PerformClick()
                       b.btn_Menge.PerformClick()
                       ' The text box can be disabled for quantity entry, so the value is typed
                       ' only where the box accepts it.
                       If b.TextBox_preis.Enabled Then b.TextBox_preis.Text = "1"
                       Using Antworte("OK")
                           b.btn_minusmenge.PerformClick()
                       End Using
                       b.btn_preisok.PerformClick()
                       Taste(b, "Speisen") : Taste(b, "Tagesteller")
                       ' The same operator still gets an enabled price field for Tagesteller.
                       preisfeld = b.TextBox_preis.Enabled
                       b.btn_preisabbruch.PerformClick()
                       b.btn_fertig.PerformClick()
                   End Sub, "2222")
        Assert.Equal(2.0, Kassenzeilen(2).First().Menge)
        Assert.True(preisfeld)
    End Sub

    <Fact>
    Public Sub Folgeartikel_ohne_Katalognummer_und_Artikel_ohne_Gruppe()
        Dim mods As New List(Of String)
        AmTisch(4, Sub(b)
                       ' Finds an article's index by its number; the edits below go straight into
                       ' the global Artikelliste.
                       Dim nr = Function(a As String) Array.FindIndex(Artikelliste, Function(x) x.Artikelnummer = a)
                       Artikelliste(nr("A201")).Artikelgruppe = ""
                       ' Of the three numbers listed, the modifier list shows only mit Zwiebel and
                       ' extra Sauce.
                       Artikelliste(nr("A201")).FolgeartikelOpt = "M99,M10,M12"
                       Artikelliste(nr("M10")).Artikelgruppe = ""
                       b.btn_Ebene4.PerformClick() : Taste(b, "Preise") : Taste(b, "Terrasse")
                       b.btn_Ebene2.PerformClick()
                       Using Antworte("OK")
                           ' Booking Schnitzel and choosing the first modifier each raise a box
                           ' that is answered OK. Both rows reach the register with group 1, even
                           ' though the groups of A201 and M10 were emptied.
                           Taste(b, "Schnitzel")
                       End Using
                       mods.AddRange(b.ListBox_Modifikationen.Items.Cast(Of String))
                       Using Antworte("OK")
                           b.ListBox_Modifikationen.SelectedIndex = 0
                       End Using
                       b.btn_fertig.PerformClick()
                   End Sub)
        Assert.Equal({"mit Zwiebel", "extra Sauce"}, mods.ToArray())
        Assert.Equal({"Schnitzel=1", "mit Zwiebel=1"}, Kassenzeilen(4).Select(Function(r) r.Bezeichnung & "=" & r.Artikelgruppe).ToArray())
    End Sub

    <Fact>
    Public Sub Kumuliert_senden_fasst_gebuchte_Zeilen_nicht_zusammen()
        AmTisch(6, Sub(b)
                       ' Two presses produce two sent rows of one unit each.
                       Taste(b, "Bier 0,5") : Taste(b, "Bier 0,5")
                       b.btn_fertig.PerformClick()
                   End Sub)
        AmTisch(6, Sub(b)
                       ' With cumulative sending switched on, adding one to the first row raises
                       ' that row to 2; the second row stays separate at 1.
                       ArtikelKumuliertSenden = True
                       b.ListBox_Buchung.SelectedIndex = 0
                       b.btn_Plus.PerformClick()
                       b.btn_fertig.PerformClick()
                       ArtikelKumuliertSenden = False
                   End Sub)
        Assert.Equal({2.0, 1.0}, Kassenzeilen(6).Select(Function(r) r.Menge).ToArray())
    End Sub

    <Fact>
    Public Sub Fertig_sendet_alle_Zeilen_aller_Plaetze()
        HauptformTests.Buche(35, 2)
        AmTisch(35, Sub(b)
                        ' Lowering the first row from 2 to 1 is sent as a storno of -1, and Kaffee
                        ' goes to seat 2; the list still shows both rows.
                        b.ListBox_Buchung.SelectedIndex = 0
                        b.btn_modifikation.PerformClick()
                        b.btn_Menge.PerformClick()
                        b.btn_minusmenge.PerformClick() : b.btn_preisok.PerformClick()
                        b.btn_Sitzplatz.PerformClick() : b.btn_Platz2.PerformClick()
                        Taste(b, "Kaffee")
                        Assert.Equal(2, b.ListBox_Buchung.Items.Count)
                        ' Fertig sends both the storno and the seat 2 row.
                        b.btn_fertig.PerformClick()
                    End Sub)
        Assert.True(Kasse.WarteAufAusgabe("Storno Tisch 35 Platz 0 (TABLET01, Chef): -1 x Bier 0,5"))
        Assert.Equal({"Bier 0,5=1=0", "Kaffee=1=2"}, Kassenzeilen(35).Select(Function(r) r.Bezeichnung & "=" & r.Menge & "=" & r.Untertisch).ToArray())
    End Sub

    <Fact>
    Public Sub Abbrechen_verwirft_Ungesendetes_und_entsperrt()
        HauptformTests.Buche(36, 1)
        ' The form is left once through btn_abbrechen and once through the touch key of the same
        ' name, and the unsent Cola is dropped each time.
        For Each knopf In {"btn_abbrechen", "Abbrechen"}
            AmTisch(36, Sub(b)
                            Taste(b, "Cola")
                            If knopf = "Abbrechen" Then Taste(b, knopf) Else b.btn_abbrechen.PerformClick()
                            Assert.False(b.Visible)
                        End Sub)
            ' A second device can open the table, which shows the lock was released; it then
            ' unlocks the table again.
            Assert.DoesNotContain("ERROR=", TCPSenden("#DEVICE02|CMD_OPENTABLE|USER=2|TABLE=36|#"))
            TCPSenden("#DEVICE02|CMD_LOCKTABLE|USER=2|TABLE=36|VALUE=0|#")
        Next
        Assert.Equal({"Bier 0,5"}, Kassenzeilen(36).Select(Function(r) r.Bezeichnung).ToArray())
    End Sub

    <Fact>
    Public Sub Demomodus_sperrt_mit_ohne_Storno_Kundenkarte_und_die_zwoelfte_Artikeltaste()
        HauptformTests.Buche(37, 1)
        Dim texte As New List(Of String), frei As New List(Of Boolean)
        AmTisch(37, Sub(b)
                        ' In demo mode, mit and ohne are disabled and labelled (Demo), and Storno
                        ' only relabels its own button.
                        frei.Add(b.btn_mit.Enabled) : frei.Add(b.btn_ohne.Enabled)
                        texte.Add(b.btn_mit.Text) : texte.Add(b.btn_ohne.Text)
                        b.ListBox_Buchung.SelectedIndex = 0
                        b.btn_Storno.PerformClick()
                        texte.Add(b.btn_Storno.Text)
                        texte.Add(b.lbl_Titel.Text.Split(Chr(13))(0))
                        ' AmTisch reset the demo counters, so eleven presses of Tee book and the
                        ' twelfth raises a box. Key 9 then reads DEMO deaktiviert, and pressing it
                        ' books nothing.
                        For i = 1 To 11 : Taste(b, "Tee") : Next
                        Using Antworte("OK")
                            Taste(b, "Tee")
                        End Using
                        texte.Add(b.btn9.Text)
                        Taste(b, "DEMO deaktiviert")
                        b.btn_Ebene4.PerformClick()
                        Using Antworte("OK")
                            ' Kundenkarte raises a box, and the form stays open.
                            Taste(b, "Kundenkarte")
                        End Using
                        frei.Add(b.Visible)
                        b.btn_fertig.PerformClick()
                    End Sub, "2222")
        Assert.Equal({False, False, True}, frei.ToArray())
        Assert.Equal({"mit (Demo)", "ohne (Demo)", "In der Demo nicht möglich", "DEMO Bier 0,5", "DEMO deaktiviert"}, texte.ToArray())
        Dim z = Kassenzeilen(37)
        Assert.Equal(1.0, z(0).Menge)
        Assert.Equal(11, z.Where(Function(r) r.Bezeichnung = "Tee").Count())
        ' No receipt for the table is printed.
        Assert.DoesNotContain("Tisch 37, Platz", Kasse.Ausgabe())
    End Sub

    <Fact>
    Public Sub Tisch_umsetzen()
        HauptformTests.Buche(38, 1)
        AmTisch(38, Sub(b)
                        b.btn_Ebene3.PerformClick()
                        ' The InputBox asking for the target table is answered with 39. The form
                        ' closes, and the row moves to table 39.
                        Using Antworte("OK", "39")
                            Taste(b, "Tisch umsetzen")
                        End Using
                        Assert.False(b.Visible)
                    End Sub)
        Assert.True(Kasse.WarteAufAusgabe("Tisch 38 umgesetzt auf Tisch 39 (TABLET01, Chef)"))
        Assert.Empty(Kassenzeilen(38))
        Assert.Equal("Bier 0,5", Kassenzeilen(39).Single().Bezeichnung)
    End Sub

    <Fact>
    Public Sub Bildschirmtastatur_startet_osk()
        Dim ordner = IO.Path.Combine(IO.Path.GetTempPath(), "osk" & Kasse.Port), marke = IO.Path.Combine(ordner, "gestartet")
        IO.Directory.CreateDirectory(ordner)
        IO.File.WriteAllText(IO.Path.Combine(ordner, "osk.exe"), "#!/bin/sh" & vbLf & "touch '" & marke & "'" & vbLf)
        Process.Start("chmod", "+x " & IO.Path.Combine(ordner, "osk.exe")).WaitForExit()
        Dim pfad = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", ordner & IO.Path.PathSeparator & pfad)
        Try
            ' Clicking the keyboard picture is simulated by invoking its protected OnClick.
            AmTisch(1, Sub(b) GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                                  Invoke(b.PictureBox_Keyboard, {EventArgs.Empty}))
            ' The started process runs on its own, so the test waits up to five seconds for the
            ' marker file.
            Dim ende = Now.AddSeconds(5)
            Do Until IO.File.Exists(marke) OrElse Now > ende : Threading.Thread.Sleep(50) : Loop
            Assert.True(IO.File.Exists(marke))
        Finally
            Environment.SetEnvironmentVariable("PATH", pfad)
            IO.Directory.Delete(ordner, True)
        End Try
    End Sub
End Class
