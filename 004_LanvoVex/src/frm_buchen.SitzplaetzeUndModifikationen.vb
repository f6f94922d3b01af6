' Lets the operator pick a seat (sub-table) of the current table, attach modifiers and follow
' items to a booked line, and split a table for a partial bill. The seat and split views share the
' form-level Tischteilungsflag, which selects the sub-table that the booking list and the split
' list show; AlleUnterTischeZeigen overrides it to show every seat. ZeigeFolgeArtikel lays out the
' modifier panel and fills ListBox_Modifikationen together with the parallel arrays
' FolgeArtikelNummernInListe and FolgeArtikelBezeichnungenInListe. The selection handler reads
' those arrays by row index and combines them with the mit/ohne prefix state in
' Modifikator_Vorwahl and Modifikator_Multiplikator before calling BucheFolgeArtikel. The split
' panel keeps the source and target seats in two combo boxes, PruefeQuelleZiel keeps the flag in
' step with the source, and Button_Teilabrechnung hands control back to the touch keys to bill the
' source seat.
Partial Public Class frm_buchen
    Inherits System.Windows.Forms.Form

#Region "Sitzplatzauswahl / Splitttisch"

    ''' <summary>
    ''' Builds a two-line title: the caption, or the operator name when ArtBez is empty, then the
    ''' table line. Example: ArtBez "Sitzplatz 3", price level 2, table 12, flag 3 gives "Sitzplatz
    ''' 3 (2)" and "Tisch: 12/3 " followed by the table name. The price level is shown only when a
    ''' caption is given.
    ''' </summary>
    Public Sub ZeigeTitel(ByVal ArtBez As String)
        Dim TeilungsErgString As String
        Dim TischOderBuchungString As String
        ' Seat 0 is the undivided table, so it gets no "/n" suffix.
        If Tischteilungsflag = 0 Then
            TeilungsErgString = ""
        Else
            TeilungsErgString = "/" & Tischteilungsflag.ToString
        End If
        TischOderBuchungString = "Tisch: "
        ' In the retail-till mode the second line is labelled as a booking rather than a table.
        If ProgrammSettings.Handelskassenmodus = True Then
            TischOderBuchungString = "Buchung: "
        End If

        If ArtBez <> "" Then
            If Demomodus = True Then ArtBez = "DEMO " & ArtBez
            If AktuellePreisebene <> 0 Then
                lbl_Titel.Text = ArtBez & " (" & AktuellePreisebene.ToString & ")" & vbNewLine & TischOderBuchungString & _
                            Tischnummer.ToString & TeilungsErgString & " " & Tischliste(Tischnummer).Name
            Else
                lbl_Titel.Text = ArtBez & vbNewLine & TischOderBuchungString & Tischnummer.ToString & TeilungsErgString & " " & Tischliste(Tischnummer).Name
            End If

        Else
            If Demomodus = True Then
                lbl_Titel.Text = "DEMO " & PDABediener.Name & vbNewLine & TischOderBuchungString & _
                                Tischnummer.ToString & TeilungsErgString & " " & Tischliste(Tischnummer).Name
            Else
                lbl_Titel.Text = PDABediener.Name & vbNewLine & TischOderBuchungString & _
                                Tischnummer.ToString & TeilungsErgString & " " & Tischliste(Tischnummer).Name

            End If
        End If


    End Sub

    ''' <summary>
    ''' Leaves the seat picker and shows the lines of every seat. The flag is reset to 0 and
    ''' AlleUnterTischeZeigen is set before the list is redrawn.
    ''' </summary>
    Private Sub btn_AlleZeigen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_AlleZeigen.Click
        Panel_Sitzplatz.Visible = False
        Tischteilungsflag = 0
        ZeigeTitel("Alle Plätze anzeigen")
        AlleUnterTischeZeigen = True
        AktualisiereBuchungsListBox()
        Listenansicht = True
    End Sub

    ''' <summary>
    ''' Shared handler for the eleven seat buttons. The seat number is read from each button's Tag,
    ''' so Tag "3" selects seat 3, and the list is then redrawn for that seat only.
    ''' </summary>
    Private Sub btn_Platz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Platz10.Click, btn_Platz9.Click, btn_Platz8.Click, btn_Platz7.Click, btn_Platz6.Click, btn_Platz5.Click, btn_Platz4.Click, btn_Platz3.Click, btn_Platz2.Click, btn_Platz1.Click, btn_Platz0.Click

        Dim SenderButton As Windows.Forms.Control
        Dim SitzplatzNr As Integer

        SenderButton = CType(sender, Windows.Forms.Control)

        ' The Tag must hold a number; the conversion fails on anything else.
        SitzplatzNr = CType(SenderButton.Tag, Integer)
        Tischteilungsflag = SitzplatzNr

        ZeigeTitel("Sitzplatz " & Tischteilungsflag.ToString)
        Panel_Sitzplatz.Visible = False
        AlleUnterTischeZeigen = False
        AktualisiereBuchungsListBox()
        Listenansicht = True

    End Sub

    ''' <summary>
    ''' Shows the seat-picker panel over the booking list, highlighting the seats that already hold
    ''' lines. When called with True it does nothing unless at least one loaded line sits on a seat
    ''' other than 0.
    ''' </summary>
    Public Sub ZeigeSitzPlatzAuswahl(Optional ByVal NurAnzeigenWennUnterTischeVorhanden As Boolean = False)
        Dim btn As Windows.Forms.Control
        Dim DatenSatz As Integer
        GibtUntertische = False
        ' Gives a fresh all-False array with indices 0 to 11. Every Untertisch value must lie in
        ' that range, or the marking loop fails.
        ReDim Sitzplatzbelegt(11)


        ' Marks each seat that owns a loaded line. Seat 0 counts as occupied, but only seats other
        ' than 0 set GibtUntertische.
        For DatenSatz = 1 To MaxArtikelAufTischLoaded
            Sitzplatzbelegt(TischArtikelListe(DatenSatz).Untertisch) = True
            If TischArtikelListe(DatenSatz).Untertisch <> 0 Then GibtUntertische = True
        Next

        If NurAnzeigenWennUnterTischeVorhanden = True And GibtUntertische = False Then
            Exit Sub
        End If

        For Each btn In Panel_Sitzplatz.Controls


            ' Only controls with a non-empty Tag are seat buttons. Each one is labelled like
            ' "Tisch 12/3" and reset to the free colour before the occupancy check.
            If btn.Tag <> "" Then
                btn.BackColor = Color.LightYellow
                btn.Text = ("Tisch " & Tischnummer.ToString & "/") + btn.Tag

                For SitzplatzIndex As Integer = 0 To 10

                    ' Occupied seats get the stronger yellow. Seats 0 to 10 are checked, matching
                    ' the eleven buttons.
                    If Sitzplatzbelegt(SitzplatzIndex) = True And CType(btn.Tag, Integer) = SitzplatzIndex Then
                        btn.BackColor = Color.Yellow
                        Exit For
                    End If


                Next

            End If


        Next

        ' Sizes the panel to cover the booking list exactly, so it replaces the list until a seat
        ' is chosen.
        Panel_Sitzplatz.Left = ListBox_Buchung.Left
        Panel_Sitzplatz.Top = ListBox_Buchung.Top
        Panel_Sitzplatz.Width = ListBox_Buchung.Width
        Panel_Sitzplatz.Height = ListBox_Buchung.Height
        Panel_Sitzplatz.Visible = True

    End Sub

    ''' <summary>
    ''' Undoes the locks set by ShowTischSplitt and hides the split panel and the article list
    ''' before opening the seat picker.
    ''' </summary>
    Private Sub btn_Sitzplatz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Sitzplatz.Click
        btn_modifikation.Enabled = True
        btn_Storno.Enabled = True
        btn_Plus.Enabled = True
        ListBox_Buchung.Enabled = True
        Panel_Splitt.Visible = False
        ListBox_Artikel.Visible = False
        ZeigeSitzPlatzAuswahl()
    End Sub

#End Region

#Region "Modifikationen zuordnen"

    ''' <summary>
    ''' Opens the change panel for one booked line. An ArtikelIndex of 0 means the catalog entry is
    ''' looked up by article number; if nothing matches, the index stays 0.
    ''' </summary>
    Public Sub ZeigeFolgeArtikel(ByVal BuchungsNr As Integer, ByVal ArtikelIndex As Integer)
        If ArtikelIndex = 0 Then
            For ILOOP = 1 To MaxArtikelAnzahlLoaded
                If TischArtikelListe(BuchungsNr).Artikelnummer = Artikelliste(ILOOP).Artikelnummer Then
                    ArtikelIndex = ILOOP
                    Exit For
                End If
            Next
        End If
        ' Lines with a quantity of 0 get no change panel.
        If TischArtikelListe(BuchungsNr).Menge = 0.0 Then Exit Sub
        ' The change panel takes the place and size of the touch-key panel.
        Panel_Aenderungen.Top = Panel_Touchtasten.Top
        Panel_Aenderungen.Left = Panel_Touchtasten.Left
        Panel_Aenderungen.Width = Panel_Touchtasten.Width
        Panel_Aenderungen.Height = Panel_Touchtasten.Height
        Panel_Allergiker.Visible = False
        ListBox_Artikel.Visible = False
        lbl_AenderungsTitel.Text = "Änderung zu " & TischArtikelListe(BuchungsNr).Bezeichnung
        ComboBox_Sitzplatz.Text = TischArtikelListe(BuchungsNr).Untertisch.ToString
        ' Row 0 of the course list is blank so that a line can have no course; rows 1 to 10 come
        ' from Speisenfolgen(1..10).
        ComboBox_Gangfolge.Items.Clear()
        ComboBox_Gangfolge.Items.Add("")

        For j = 1 To 10
            ComboBox_Gangfolge.Items.Add(Speisenfolgen(j))
        Next

        ComboBox_Gangfolge.Text = TischArtikelListe(BuchungsNr).Speisenfolge
        TextBox_Zusatztext.Text = TischArtikelListe(BuchungsNr).Zusatztext
        ' Clears any earlier pick so that the next list selection starts fresh.
        GewaehlteModifikation = ""

        ' Once any quantity has been booked, course, extra text and modifiers are locked; the seat
        ' combo stays editable.
        If TischArtikelListe(BuchungsNr).MengeSchonGebucht <> 0.0 Then
            ComboBox_Gangfolge.Enabled = False
            TextBox_Zusatztext.Enabled = False
            ListBox_Modifikationen.Enabled = False
        Else
            ComboBox_Gangfolge.Enabled = True
            TextBox_Zusatztext.Enabled = True
            ListBox_Modifikationen.Enabled = True
        End If

        ' Articles with their own comma-separated follow list show only those entries; all other
        ' articles show every modifier in the catalog.
        If Artikelliste(ArtikelIndex).FolgeartikelOpt <> "" Then
            ZeigeModifikatoren(Artikelliste(ArtikelIndex).FolgeartikelOpt)
        Else
            ZeigeAlleModifikatoren()
        End If


        Panel_Aenderungen.Visible = True
    End Sub

    ''' <summary>
    ''' Lists every catalog article flagged as a modifier. List row n maps to index n of the two
    ''' lookup arrays, so the arrays stay aligned with the rows.
    ''' </summary>
    Public Sub ZeigeAlleModifikatoren()
        Dim ModListenIndex As Integer
        Dim ArtikelIndex As Integer

        ListBox_Modifikationen.Items.Clear()
        ModListenIndex = 0

        For ArtikelIndex = 1 To MaxArtikelAnzahlLoaded

            If Artikelliste(ArtikelIndex).Modifikator = True Then

                ListBox_Modifikationen.Items.Add(Artikelliste(ArtikelIndex).Artikelbezeichnung)
                FolgeArtikelNummernInListe(ModListenIndex) = Artikelliste(ArtikelIndex).Artikelnummer
                FolgeArtikelBezeichnungenInListe(ModListenIndex) = Artikelliste(ArtikelIndex).Artikelbezeichnung
                ModListenIndex = ModListenIndex + 1
            End If
        Next
        ' A blank last row gives the operator a neutral entry; choosing it ends the selection
        ' handler without booking.
        ListBox_Modifikationen.Items.Add("")
    End Sub

    ''' <summary>
    ''' Fills the modifier list from a comma-separated list of article numbers. Example: "101, 205"
    ''' becomes "101, 205,", which splits into "101", " 205" and ""; after trimming, only numbers
    ''' found in the catalog produce rows.
    ''' </summary>
    Public Sub ZeigeModifikatoren(ByVal FolgeString As String)
        Dim ArtikelIndex As Integer
        Dim ModArtNummer As String

        FolgeString = FolgeString & ","
        Dim ModArray() As String = FolgeString.Split(","c)
        ListBox_Modifikationen.Items.Clear()
        ' Clears the number array before refilling, so rows beyond the new list hold no stale
        ' numbers. The name array is not cleared here.
        ReDim FolgeArtikelNummernInListe(1000)
        For i = 0 To ModArray.Length - 1
            ModArtNummer = Trim(ModArray(i))

            ' If several catalog entries share a number, each one adds its own row.
            For ArtikelIndex = 1 To MaxArtikelAnzahlLoaded

                If ModArtNummer = Artikelliste(ArtikelIndex).Artikelnummer Then
                    ListBox_Modifikationen.Items.Add(Artikelliste(ArtikelIndex).Artikelbezeichnung)
                    ' The lookup arrays follow the list box rows, which skip numbers not in the catalog.
                    FolgeArtikelNummernInListe(ListBox_Modifikationen.Items.Count - 1) = Artikelliste(ArtikelIndex).Artikelnummer
                    FolgeArtikelBezeichnungenInListe(ListBox_Modifikationen.Items.Count - 1) = Artikelliste(ArtikelIndex).Artikelbezeichnung
                End If

            Next
        Next

    End Sub

    ''' <summary>
    ''' Writes the seat, course and extra text from the panel back to the active line, then redraws
    ''' the list and drops any pending mit/ohne prefix. The seat text must be numeric for CInt.
    ''' </summary>
    Private Sub btn_AenderungAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_AenderungAbbrechen.Click
        TischArtikelListe(AktiveBuchungsID).Untertisch = CInt(ComboBox_Sitzplatz.Text)
        TischArtikelListe(AktiveBuchungsID).Speisenfolge = ComboBox_Gangfolge.Text
        TischArtikelListe(AktiveBuchungsID).Zusatztext = TextBox_Zusatztext.Text
        AktualisiereBuchungsListBox()
        Modifikator_Vorwahl = ""
        Panel_Aenderungen.Visible = False
    End Sub

    ''' <summary>
    ''' Switches the list to all modifiers and drops any pick made from the previous list.
    ''' </summary>
    Private Sub btn_alle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_alle.Click
        ZeigeAlleModifikatoren()
        GewaehlteModifikation = ""
    End Sub

    ''' <summary>
    ''' Returns to the follow list of the active line's article. If no catalog entry matches, the
    ''' list is left as it was; an empty follow string leaves the list empty.
    ''' </summary>
    Private Sub btn_Spezifisch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Spezifisch.Click
        Dim ArtikelIndex As Integer

        For ArtikelIndex = 1 To MaxArtikelAnzahlLoaded
            If TischArtikelListe(AktiveBuchungsID).Artikelnummer = Artikelliste(ArtikelIndex).Artikelnummer Then
                ZeigeModifikatoren(Artikelliste(ArtikelIndex).FolgeartikelOpt)
                Exit For
            End If
        Next

        GewaehlteModifikation = ""

    End Sub

    ''' <summary>
    ''' Books the modifier picked in the list onto the active line. The row index is looked up in
    ''' the parallel arrays filled by ZeigeModifikatoren or ZeigeAlleModifikatoren.
    ''' </summary>
    Private Sub ListBox_Modifikationen_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox_Modifikationen.SelectedIndexChanged
        Dim ArtIndex As Integer
        Dim ModifikatorBezeichnung As String
        ModifikatorBezeichnung = ""
        If ListBox_Modifikationen.SelectedIndex <> -1 Then
            GewaehlteModifikation = FolgeArtikelNummernInListe(ListBox_Modifikationen.SelectedIndex)
            ModifikatorBezeichnung = FolgeArtikelBezeichnungenInListe(ListBox_Modifikationen.SelectedIndex)

            ' A blank number, such as the trailing empty row, ends the handler without booking or
            ' redrawing.
            If Trim(GewaehlteModifikation) = "" Then
                Exit Sub
            End If

            ' A name longer than two characters that ends in "*" is treated as a prefix, not a
            ' modifier. Example: "extra*" sets the prefix to "extra " with multiplier 1. If that
            ' entry has its own follow list, the list is refilled from it; either way nothing is
            ' booked yet.
            If ModifikatorBezeichnung.Length > 2 Then
                If Strings.Right(ModifikatorBezeichnung, 1) = "*" Then
                    Modifikator_Vorwahl = Strings.Left(ModifikatorBezeichnung, Len(ModifikatorBezeichnung) - 1) & " "
                    Modifikator_Multiplikator = 1.0
                    Dim ModifikatorArtikelNummer As Integer
                    ModifikatorArtikelNummer = 0
                    For ArtIndex = 1 To MaxArtikelAnzahlLoaded
                        If GewaehlteModifikation = Artikelliste(ArtIndex).Artikelnummer Then
                            ModifikatorArtikelNummer = ArtIndex
                            Exit For
                        End If
                    Next

                    ' If the prefix entry was not found in the catalog, the index stays 0 and
                    ' entry 0 is checked.
                    If Artikelliste(ModifikatorArtikelNummer).FolgeartikelOpt <> "" Then
                        ZeigeModifikatoren(Artikelliste(ModifikatorArtikelNummer).FolgeartikelOpt)
                        Exit Sub
                    End If

                    Exit Sub
                End If
            End If


            For ArtIndex = 1 To MaxArtikelAnzahlLoaded
                If GewaehlteModifikation = Artikelliste(ArtIndex).Artikelnummer Then
                    ' Shows what is about to be booked, e.g. "Pizza ohne  Zwiebeln"; the prefix is
                    ' placed between two spaces.
                    lbl_AenderungsTitel.Text = TischArtikelListe(AktiveBuchungsID).Bezeichnung & " " & Modifikator_Vorwahl & " " & Artikelliste(ArtIndex).Artikelbezeichnung
                    Exit For
                End If
            Next
            ' Passes the current prefix and multiplier, so an "ohne" pick is booked with -1.
            BucheFolgeArtikel(GewaehlteModifikation, Modifikator_Multiplikator, AktiveBuchungsID, Modifikator_Vorwahl, 0)


            ' Resets the prefix state after each booking, so every later modifier needs a fresh
            ' mit/ohne choice.
            GewaehlteModifikation = ""
            Modifikator_Vorwahl = ""
            Modifikator_Multiplikator = 1.0
        End If
        AktualisiereBuchungsListBox()

    End Sub

    ''' <summary>
    ''' Toggles the "mit" prefix: a second press clears it. The multiplier stays 1 in both states.
    ''' </summary>
    Private Sub btn_mit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_mit.Click
        If Modifikator_Vorwahl = "mit" Then
            Modifikator_Vorwahl = ""
            Modifikator_Multiplikator = 1.0
        Else
            Modifikator_Vorwahl = "mit"
            Modifikator_Multiplikator = 1.0
        End If
        lbl_AenderungsTitel.Text = TischArtikelListe(AktiveBuchungsID).Bezeichnung & " " & Modifikator_Vorwahl
    End Sub

    ''' <summary>
    ''' Toggles the "ohne" prefix, which books the next modifier with multiplier -1; a second press
    ''' returns to no prefix with multiplier 1.
    ''' </summary>
    Private Sub btn_ohne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ohne.Click

        If Modifikator_Vorwahl = "ohne" Then
            Modifikator_Vorwahl = ""
            Modifikator_Multiplikator = 1.0
        Else
            Modifikator_Vorwahl = "ohne"
            Modifikator_Multiplikator = -1.0
        End If
        lbl_AenderungsTitel.Text = TischArtikelListe(AktiveBuchungsID).Bezeichnung & " " & Modifikator_Vorwahl

    End Sub
#End Region

#Region "Tischsplitten etc"


    ''' <summary>
    ''' Opens the split panel over the touch keys and locks the booking list and the change, storno
    ''' and plus buttons until the panel is closed. The source starts at the current seat, and the
    ''' target starts at 1 for seat 0 and at 0 otherwise, so the two always differ at first.
    ''' </summary>
    Public Sub ShowTischSplitt()
        lbl_SplittTitel.Text = "Tisch splitten / Teilabrechnung"
        Panel_Splitt.Top = Panel_Touchtasten.Top
        Panel_Splitt.Left = Panel_Touchtasten.Left
        Panel_Splitt.Visible = True
        ListBox_Buchung.Enabled = False
        btn_modifikation.Enabled = False
        btn_Storno.Enabled = False
        btn_Plus.Enabled = False
        ComboBox_quellplatz.Text = Tischteilungsflag.ToString
        If Tischteilungsflag = 0 Then
            ComboBox_Zielplatz.Text = "1"
        Else
            ComboBox_Zielplatz.Text = "0"
        End If
        ZeigeSplittListbox()
    End Sub

    ''' <summary>
    ''' Refills the split list with the lines of the seat in Tischteilungsflag, each line followed
    ''' by its follow items, and ends with a sum row. BuchungsID maps each list row to the line's
    ''' InterneID, and ListIndex stores each line's row position.
    ''' </summary>
    Public Sub ZeigeSplittListbox()
        Dim Statuscode As String
        Dim Unterteiler As String
        Dim ArtikelString As String
        Dim PreisString As String
        Dim Buchungssumme As Double
        Dim Buchungssumme_Anzahl As Double
        Dim ZeilenAdresse As Integer
        Dim Anzahl As String
        Dim ArtikelDatenSatz As Integer
        ReDim BuchungsID(1000)
        Dim ArtIndex As Integer
        Dim FolgeArtikelIndex As Integer
        Dim IDnummer As Integer


        ' Clears the shown marks, so each line is listed at most once per refill.
        For ArtIndex = 1 To MaxArtikelAufTischEver
            TischArtikelListe(ArtIndex).AngezeigtTemp = False
        Next

        IDnummer = 0
        ListBox_Splitt.Items.Clear()

        For ArtikelDatenSatz = 1 To MaxArtikelAufTischEver

            ' A line qualifies when it has an article number and sits on the selected seat. Lines
            ' already listed as follow items are skipped here.
            If TischArtikelListe(ArtikelDatenSatz).Artikelnummer <> "" And Tischteilungsflag = TischArtikelListe(ArtikelDatenSatz).Untertisch And _
                TischArtikelListe(ArtikelDatenSatz).Menge <> -0.0012 And TischArtikelListe(ArtikelDatenSatz).AngezeigtTemp = False Then

                ' The sum adds quantity times price for the line and for each follow item listed
                ' under it.
                Buchungssumme = Buchungssumme + (TischArtikelListe(ArtikelDatenSatz).Menge * TischArtikelListe(ArtikelDatenSatz).Preis)

                Buchungssumme_Anzahl = Buchungssumme_Anzahl + TischArtikelListe(ArtikelDatenSatz).Menge

                ' "!" marks lines whose quantity differs from the amount already booked.
                If TischArtikelListe(ArtikelDatenSatz).Menge <> TischArtikelListe(ArtikelDatenSatz).MengeSchonGebucht Then
                    Statuscode = "!"
                Else
                    Statuscode = ""
                End If
                If TischArtikelListe(ArtikelDatenSatz).Untertisch <> 0 Then
                    Unterteiler = "#" & TischArtikelListe(ArtikelDatenSatz).Untertisch.ToString & " "
                Else
                    Unterteiler = ""
                End If
                ' Right-aligns the quantity in two characters: 3 becomes " 3 " and 12 becomes "12
                ' ". Quantities above 99 are shown as "## ".
                Anzahl = " " & TischArtikelListe(ArtikelDatenSatz).Menge.ToString
                Anzahl = Strings.Right(Anzahl, 2) & " "

                If TischArtikelListe(ArtikelDatenSatz).Menge > 99.0 Then
                    Anzahl = "## "
                End If


                ' Pads or cuts seat tag, status and name to 20 characters, then adds the price
                ' right-aligned in six characters, e.g. "  4.50".
                ArtikelString = Strings.Left(Unterteiler & Statuscode & TischArtikelListe(ArtikelDatenSatz).Bezeichnung & Strings.Space(20), 20) & " "
                PreisString = Strings.FormatNumber(TischArtikelListe(ArtikelDatenSatz).Preis, 2).PadLeft(6)
                ListBox_Splitt.Items.Add(Anzahl & ArtikelString & PreisString)
                BuchungsID(ZeilenAdresse) = TischArtikelListe(ArtikelDatenSatz).InterneID
                ZeilenAdresse = ZeilenAdresse + 1
                TischArtikelListe(ArtikelDatenSatz).ListIndex = IDnummer
                IDnummer = IDnummer + 1
                TischArtikelListe(ArtikelDatenSatz).AngezeigtTemp = True
                ' Lists follow items directly under their parent. A follow item is one whose
                ' InterneSubID equals the parent's InterneID, that sits on the same seat and has a
                ' non-zero quantity; it is marked as shown so the outer loop skips it.
                For FolgeArtikelIndex = 1 To MaxArtikelAufTischEver
                    If TischArtikelListe(FolgeArtikelIndex).AngezeigtTemp = False And TischArtikelListe(FolgeArtikelIndex).Menge <> 0.0 Then
                        If TischArtikelListe(ArtikelDatenSatz).InterneID = TischArtikelListe(FolgeArtikelIndex).InterneSubID Then
                            If TischArtikelListe(ArtikelDatenSatz).Untertisch = TischArtikelListe(FolgeArtikelIndex).Untertisch Then
                                Buchungssumme = Buchungssumme + (TischArtikelListe(FolgeArtikelIndex).Menge * TischArtikelListe(FolgeArtikelIndex).Preis)
                                Buchungssumme_Anzahl = Buchungssumme_Anzahl + (TischArtikelListe(FolgeArtikelIndex).Menge)

                                If TischArtikelListe(FolgeArtikelIndex).Menge <> TischArtikelListe(FolgeArtikelIndex).MengeSchonGebucht Then
                                    Statuscode = "!"
                                Else
                                    Statuscode = ""
                                End If

                                Anzahl = " " & TischArtikelListe(FolgeArtikelIndex).Menge.ToString
                                Anzahl = Strings.Right(Anzahl, 2) & " "
                                If TischArtikelListe(FolgeArtikelIndex).Menge > 99.0 Then
                                    Anzahl = "## "
                                End If

                                ' Follow rows are indented by three spaces and use a 19-character
                                ' name field.
                                ArtikelString = Strings.Left(Unterteiler & Statuscode & TischArtikelListe(FolgeArtikelIndex).Bezeichnung & Strings.Space(19), 19) & " "
                                PreisString = Strings.FormatNumber(TischArtikelListe(FolgeArtikelIndex).Preis, 2).PadLeft(6)
                                ListBox_Splitt.Items.Add("   " & Anzahl & ArtikelString & PreisString)
                                BuchungsID(ZeilenAdresse) = TischArtikelListe(FolgeArtikelIndex).InterneID
                                ZeilenAdresse = ZeilenAdresse + 1
                                TischArtikelListe(FolgeArtikelIndex).ListIndex = IDnummer
                                IDnummer = IDnummer + 1
                                TischArtikelListe(FolgeArtikelIndex).AngezeigtTemp = True
                            End If

                        End If


                    End If


                Next

            End If


        Next
        ' The sum row has no BuchungsID entry of its own. The same total goes to lbl_Summe.
        ListBox_Splitt.Items.Add("   Summe: " & Strings.FormatNumber(Buchungssumme, 2))
        lbl_Summe.Text = Strings.FormatNumber(Buchungssumme, 2)
    End Sub

    ''' <summary>
    ''' Closes the split panel without billing. It re-enables the controls locked by ShowTischSplitt
    ''' and redraws the booking list with the current flag.
    ''' </summary>
    Private Sub Button_abbrechenSplitt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_abbrechenSplitt.Click
        btn_modifikation.Enabled = True
        btn_Storno.Enabled = True
        btn_Plus.Enabled = True
        ListBox_Buchung.Enabled = True
        AktualisiereBuchungsListBox()
        lbl_Summe.Visible = False
        Panel_Splitt.Visible = False
    End Sub

    ''' <summary>
    ''' Starts a partial bill for the source seat. It re-enables the locked controls, asks for
    ''' confirmation when the source is seat 0, then switches to the touch-key view restricted to
    ''' that seat.
    ''' </summary>
    Private Sub Button_Teilabrechnung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Teilabrechnung.Click
        btn_modifikation.Enabled = True
        btn_Storno.Enabled = True
        btn_Plus.Enabled = True
        ListBox_Buchung.Enabled = True
        lbl_Summe.Visible = False

        If ComboBox_quellplatz.Text = "0" Then
            If MessageBox.Show("Wirklich den Platz 0 abrechnen? Um den gesplitteten Teil abzurechnen klicken Sie vorher auf '< tauschen>'", "Platz 0 abrechnen?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If
        Panel_Splitt.Visible = False

        ' Prefixing "0" turns an empty source into 0, and "2" into "02", which converts to 2.
        Tischteilungsflag = "0" & ComboBox_quellplatz.Text

        AktualisiereBuchungsListBox()

        Listenansicht = False
        Panel_Touchtasten.Visible = True
        btn_modifikation.Text = "Änderung zu"
        EinmalNichtNachUnterTischFragen = -1
        ' Shows the touch-key level for splitting, with the title "Teilabrechnung" and the
        ' table/seat number, e.g. "Tisch 12/2".
        ZeigeTouchScreenTasten(SplittTouchEbene)
        lbl_Titel.Text = "Teilabrechnung" & vbNewLine & "Tisch " & Tischnummer.ToString & "/" & ComboBox_quellplatz.Text

    End Sub

    ''' <summary>
    ''' Swaps source and target, re-checks them, and refills the list, which then shows the new
    ''' source seat.
    ''' </summary>
    Private Sub btn_tauschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_tauschen.Click
        Dim stemp As String

        stemp = ComboBox_quellplatz.Text
        ComboBox_quellplatz.Text = ComboBox_Zielplatz.Text
        ComboBox_Zielplatz.Text = stemp
        PruefeQuelleZiel()
        ZeigeSplittListbox()
    End Sub

    ''' <summary>
    ''' Opens the drop-down on a single tap instead of requiring the arrow.
    ''' </summary>
    Private Sub ComboBox_quellplatz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_quellplatz.Click
        ComboBox_quellplatz.DroppedDown = True
    End Sub

    Private Sub ComboBox_quellplatz_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_quellplatz.SelectedIndexChanged
        PruefeQuelleZiel()
    End Sub

    ''' <summary>
    ''' Keeps the flag in step with the combo boxes. When source and target are equal, splitting is
    ''' blocked and the flag falls back to seat 0; otherwise the flag takes the source seat. The
    ''' split list itself is not refilled here, so callers that need it call ZeigeSplittListbox
    ''' afterwards.
    ''' </summary>
    Public Sub PruefeQuelleZiel()

        If ComboBox_Zielplatz.Text = ComboBox_quellplatz.Text Then
            ListBox_Splitt.Enabled = False
            Button_Teilabrechnung.Enabled = False
            Tischteilungsflag = 0
        Else
            ListBox_Splitt.Enabled = True
            Button_Teilabrechnung.Enabled = True
            Tischteilungsflag = "0" & ComboBox_quellplatz.Text
        End If

    End Sub

    ''' <summary>
    ''' Opens the target drop-down on a single tap, like the source box.
    ''' </summary>
    Private Sub ComboBox_Zielplatz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Zielplatz.Click
        ComboBox_Zielplatz.DroppedDown = True
    End Sub

    ''' <summary>
    ''' A new target only re-checks source and target; the list keeps showing the source seat.
    ''' </summary>
    Private Sub ComboBox_Zielplatz_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Zielplatz.SelectedIndexChanged
        PruefeQuelleZiel()
    End Sub


#End Region

End Class
