' Handles the booking form's article selection, change panel with modifiers, seat picker and table
' split view. Picking a catalog article sets the current article and gives btn_modifikation a
' "buchen" caption that books it. A caption containing "Änderung" opens the change panel for the
' active booking through ZeigeFolgeArtikel. The modifier list is filled either from an article's
' comma-separated follow-article numbers or from all modifier articles. FolgeArtikelNummernInListe
' and FolgeArtikelBezeichnungenInListe are kept row-aligned with that list, so a tapped row can be
' booked via BucheFolgeArtikel using the prefix and multiplier from the "mit"/"ohne" toggles. Seat
' buttons, the split panel and the titles all read and write Tischteilungsflag, which selects the
' seat whose bookings are listed.
Imports System.Math
Partial Public Class frm_buchen
    Inherits System.Windows.Forms.Form

    Private Sub ListBox_Artikel_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ListBox_Artikel.SelectedIndexChanged

        ' Artikelliste is used from index 1 throughout, so list row 0 maps to entry 1. A catalog
        ' entry with an empty number returns early and keeps the previously chosen article.
        Dim i As Integer = ListBox_Artikel.SelectedIndex + 1
        If Artikelliste(i).Artikelnummer = "" Then Return
        AktuelleArtikelnummer = Artikelliste(i).Artikelnummer
        AktuelleArtikelbezeichnung = Artikelliste(i).Artikelbezeichnung
        btn_Storno.Text = "Storno" & ControlChars.NewLine & AktuelleArtikelbezeichnung
        btn_modifikation.Text = "Änderung " & AktuelleArtikelbezeichnung
        ZeigeTitel(AktuelleArtikelbezeichnung)
        ' This assignment overwrites the "Änderung" caption set just above. The final caption
        ' contains "buchen", which is what btn_modifikation_Click tests to book the article
        ' instead of opening the change panel.
        btn_modifikation.Text = AktuelleArtikelnummer & " buchen"

    End Sub

    ''' <summary>
    ''' The button's caption decides its mode. "buchen" books the current catalog article;
    ''' "Änderung" (including the "Änderung zu" set by a partial bill) opens the change panel.
    ''' </summary>
    Private Sub btn_modifikation_Click(sender As System.Object, e As System.EventArgs) Handles btn_modifikation.Click

        Dim i As Integer
        ' InStr returns the match position, or 0 when there is no match, so any nonzero position
        ' counts as True.
        If InStr(btn_modifikation.Text, "buchen") Then
            If ListBox_Artikel.Visible = True And AktuelleArtikelnummer <> "" Then
                ' Only the first catalog entry with the current number is booked, once, with
                ' quantity 1; the booking list is then redrawn.
                For i = 1 To MaxArtikelAnzahlLoaded
                    If Artikelliste(i).Artikelnummer = AktuelleArtikelnummer Then
                        Bucheartikel(i, 1, -1)
                        AktualisiereBuchungsListBox()
                        Exit For
                    End If
                Next i
            End If
        Else
            If InStr(btn_modifikation.Text, "Änderung") Then
                btn_modifikation.Width = 181
                btn_Storno.Visible = True
                ' AktiveBuchungsID 0 means no booking row is selected. Passing ArtikelIndex 0 lets
                ' ZeigeFolgeArtikel find the catalog entry itself.
                If AktiveBuchungsID <> 0 Then
                    ZeigeFolgeArtikel(AktiveBuchungsID, 0)
                Else
                    MsgBox("Kein Artikel für Änderungen gewählt")
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns True for every price level; PrEb is not inspected.
    ''' </summary>
    Public Function PreisebenenBerechtigt(PrEb As String) As Boolean

        Return True
    End Function

    ''' <summary>
    ''' Builds the header as "&lt;text&gt; (&lt;price level&gt;) | Tisch: &lt;table&gt;/&lt;seat&gt;
    ''' &lt;table name&gt;". For example, "Cola", level 2, table 12 and seat 3 give "Cola (2) |
    ''' Tisch: 12/3 " followed by the name. The level part is dropped when the level is 0. An empty
    ''' ArtBez shows the operator name instead, and Handelskassenmodus swaps "Tisch: " for "Buchung:
    ''' ".
    ''' </summary>
    Public Sub ZeigeTitel(ArtBez As String)

        Dim Tischteilung As String
        ' Seat 0 stands for the whole table and adds no "/n" suffix.
        If Tischteilungsflag = 0 Then Tischteilung = "" Else Tischteilung = "/" & Tischteilungsflag.ToString
        Dim TischOderBuchung As String = "Tisch: "
        If ProgrammSettings.Handelskassenmodus Then TischOderBuchung = "Buchung: "
        If ArtBez <> "" Then
            If Demomodus Then ArtBez = "DEMO " & ArtBez
            If AktuellePreisebene <> 0 Then lbl_Titel.Text = ArtBez & " (" & AktuellePreisebene.ToString & ") | " & TischOderBuchung & Tischnummer.ToString & Tischteilung & " " & Tischliste(Tischnummer).Name Else lbl_Titel.Text = ArtBez & " | " & TischOderBuchung & Tischnummer.ToString & Tischteilung & " " & Tischliste(Tischnummer).Name
        Else
            If Demomodus Then
                lbl_Titel.Text = "DEMO " & PDABediener.Name & " | " & TischOderBuchung & Tischnummer.ToString & Tischteilung & " " & Tischliste(Tischnummer).Name
            Else
                lbl_Titel.Text = PDABediener.Name & " | " & TischOderBuchung & Tischnummer.ToString & Tischteilung & " " & Tischliste(Tischnummer).Name
            End If
        End If

    End Sub

    Private Sub btn_AlleZeigen_Click(sender As System.Object, e As System.EventArgs) Handles btn_AlleZeigen.Click

        ' Resets the seat to 0 and sets AlleUnterTischeZeigen before redrawing, so the booking
        ' list includes every seat's items.
        Panel_Sitzplatz.Visible = False
        Tischteilungsflag = 0
        ZeigeTitel("Alle Plätze anzeigen")
        AlleUnterTischeZeigen = True
        AktualisiereBuchungsListBox()
        Listenansicht = True

    End Sub

    Private Sub btn_Platz_Click(sender As System.Object, e As System.EventArgs) Handles btn_Platz10.Click, btn_Platz9.Click, btn_Platz8.Click, btn_Platz7.Click, btn_Platz6.Click, btn_Platz5.Click, btn_Platz4.Click, btn_Platz3.Click, btn_Platz2.Click, btn_Platz1.Click, btn_Platz0.Click

        ' Each seat button's Tag carries its seat number (btn_Platz0 to btn_Platz10); CInt throws
        ' if a Tag is not numeric.
        Tischteilungsflag = CInt(CType(sender, Control).Tag)
        ZeigeTitel("Sitzplatz " & Tischteilungsflag.ToString)
        Panel_Sitzplatz.Visible = False
        ' Clears the all-seats flag so the redraw filters on the seat just chosen.
        AlleUnterTischeZeigen = False
        AktualisiereBuchungsListBox()
        Listenansicht = True

    End Sub

    Public Sub ZeigeSitzPlatzAuswahl(Optional NurAnzeigenWennUnterTischeVorhanden As Boolean = False)

        Dim PlatzCtrl As Control
        Dim i As Integer
        GibtUntertische = False

        ' ReDim gives a fresh all-False array with slots 0 to 11 on every call; an Untertisch
        ' value above 11 would throw in the loop below.
        ReDim Sitzplatzbelegt(11)

        For i = 1 To MaxArtikelAufTischLoaded
            ' Items on seat 0 also mark slot 0, but only nonzero seats set GibtUntertische.
            Sitzplatzbelegt(TischArtikelListe(i).Untertisch) = True
            If TischArtikelListe(i).Untertisch <> 0 Then GibtUntertische = True
        Next i

        ' With the optional flag, the picker stays hidden when every item sits on seat 0.
        If NurAnzeigenWennUnterTischeVorhanden And GibtUntertische = False Then Exit Sub

        For Each PlatzCtrl In Panel_Sitzplatz.Controls
            ' Controls with no Tag compare equal to "" in Visual Basic and are skipped, which
            ' leaves only the seat buttons.
            If PlatzCtrl.Tag <> "" Then
                PlatzCtrl.BackColor = Color.LightYellow
                ' Table 7 with Tag "3" shows "Tisch 7/3".
                PlatzCtrl.Text = "Tisch " & Tischnummer.ToString & "/" + PlatzCtrl.Tag

                ' Seats with items turn Yellow and empty seats stay LightYellow; the loop is a
                ' lookup of the button's own seat number.
                For i = 0 To 10
                    If Sitzplatzbelegt(i) And CInt(PlatzCtrl.Tag) = i Then
                        PlatzCtrl.BackColor = Color.Yellow
                        Exit For
                    End If
                Next i

            End If
        Next
        ' The picker is laid exactly over the touch-key panel, covering it.
        Panel_Sitzplatz.Left = Panel_Touchtasten.Left
        Panel_Sitzplatz.Top = Panel_Touchtasten.Top
        Panel_Sitzplatz.Width = Panel_Touchtasten.Width
        Panel_Sitzplatz.Height = Panel_Touchtasten.Height
        Panel_Sitzplatz.Visible = True

    End Sub

    Private Sub btn_Sitzplatz_Click(sender As System.Object, e As System.EventArgs)

        ' Re-enables the booking controls that ShowTischSplitt disables and closes the split panel
        ' and article list before showing the seat picker.
        btn_modifikation.Enabled = True
        btn_Storno.Enabled = True
        btn_Plus.Enabled = True
        ListBox_Buchung.Enabled = True
        Panel_Splitt.Visible = False
        ListBox_Artikel.Visible = False
        ZeigeSitzPlatzAuswahl()

    End Sub

    Public Sub ZeigeFolgeArtikel(BuchungsNr As Integer, ArtikelIndex As Integer)

        Dim i, ii As Integer

        ' An index of 0 means the caller did not know the catalog entry, so it is found by the
        ' booking's article number. If no entry matches, it stays 0 and entry 0 is used below.
        If ArtikelIndex = 0 Then
            For ii = 1 To MaxArtikelAnzahlLoaded
                If TischArtikelListe(BuchungsNr).Artikelnummer = Artikelliste(ii).Artikelnummer Then
                    ArtikelIndex = ii
                    Exit For
                End If
            Next ii
        End If
        ' A booking with quantity 0 opens no panel.
        If TischArtikelListe(BuchungsNr).Menge = 0 Then Exit Sub

        Panel_Aenderungen.Top = Panel_Touchtasten.Top
        Panel_Aenderungen.Left = Panel_Touchtasten.Left
        Panel_Aenderungen.Width = Panel_Touchtasten.Width
        Panel_Aenderungen.Height = Panel_Touchtasten.Height
        Panel_Allergiker.Visible = False

        ListBox_Artikel.Visible = False

        ComboBox_Sitzplatz.Text = TischArtikelListe(BuchungsNr).Untertisch.ToString
        ' The leading empty item allows clearing the course; Speisenfolgen entries 1 to 10 follow.
        ComboBox_Gangfolge.Items.Clear()
        ComboBox_Gangfolge.Items.Add("")
        For i = 1 To 10
            ComboBox_Gangfolge.Items.Add(Speisenfolgen(i))
        Next i
        ComboBox_Gangfolge.Text = TischArtikelListe(BuchungsNr).Speisenfolge
        TextBox_Zusatztext.Text = TischArtikelListe(BuchungsNr).Zusatztext

        ' Clears any pending pick so that nothing from an earlier panel gets booked.
        GewaehlteModifikation = ""


        ' Course, extra text and modifiers can only be changed while nothing of this booking has
        ' been booked yet. The seat combo stays editable in both cases.
        If TischArtikelListe(BuchungsNr).MengeSchonGebucht = 0 Then
            ComboBox_Gangfolge.Enabled = True
            TextBox_Zusatztext.Enabled = True
            ListBox_Modifikationen.Enabled = True
        Else
            ComboBox_Gangfolge.Enabled = False
            TextBox_Zusatztext.Enabled = False
            ListBox_Modifikationen.Enabled = False
        End If

        ' Uses the article's own follow list when it has one; otherwise it lists every modifier
        ' article.
        If Artikelliste(ArtikelIndex).FolgeartikelOpt <> "" Then ZeigeModifikatoren(Artikelliste(ArtikelIndex).FolgeartikelOpt) Else ZeigeAlleModifikatoren()

        Panel_Aenderungen.Visible = True

    End Sub

    ''' <summary>
    ''' Rows are numbered from 0 and written into both arrays at the same index as the list row. A
    ''' final empty row with an empty number is added, and the selection handler ignores it.
    ''' </summary>
    Public Sub ZeigeAlleModifikatoren()

        Dim i As Integer
        Dim Zeile As Integer = 0

        ListBox_Modifikationen.Items.Clear()
        For i = 1 To MaxArtikelAnzahlLoaded
            If Artikelliste(i).Modifikator Then
                ListBox_Modifikationen.Items.Add(Artikelliste(i).Artikelbezeichnung)
                FolgeArtikelNummernInListe(Zeile) = Artikelliste(i).Artikelnummer
                FolgeArtikelBezeichnungenInListe(Zeile) = Artikelliste(i).Artikelbezeichnung
                Zeile += 1
            End If
        Next i

        FolgeArtikelNummernInListe(Zeile) = ""
        ListBox_Modifikationen.Items.Add("")

    End Sub

    ''' <summary>
    ''' FolgeString is a comma list of article numbers. For example, "100, 205" is split into "100",
    ''' "205" and an empty trailing element, each trimmed and matched against the catalog.
    ''' </summary>
    Public Sub ZeigeModifikatoren(FolgeString As String)

        Dim FolgeArray() As String
        Dim FolgeBez As String = ""
        Dim i, ii As Integer

        FolgeString = FolgeString & ","

        FolgeArray = FolgeString.Split(CChar(","))

        ListBox_Modifikationen.Items.Clear()
        ' Fresh arrays with 1001 slots drop the mappings of the previous list; unlike
        ' ZeigeAlleModifikatoren, no empty trailing row is added.
        ReDim FolgeArtikelNummernInListe(1000)
        ReDim FolgeArtikelBezeichnungenInListe(1000)
        For i = 0 To FolgeArray.Length - 1
            FolgeBez = Trim(FolgeArray(i))

            ' There is no Exit For, so every catalog entry with a matching number adds its own
            ' row. A number repeated in FolgeString is listed again.
            For ii = 1 To MaxArtikelAnzahlLoaded
                If FolgeBez = Artikelliste(ii).Artikelnummer Then

                    ' The arrays follow the list rows, which skip numbers not in the catalog.
                    ListBox_Modifikationen.Items.Add(Artikelliste(ii).Artikelbezeichnung)
                    FolgeArtikelNummernInListe(ListBox_Modifikationen.Items.Count - 1) = Artikelliste(ii).Artikelnummer
                    FolgeArtikelBezeichnungenInListe(ListBox_Modifikationen.Items.Count - 1) = Artikelliste(ii).Artikelbezeichnung
                End If
            Next

        Next

    End Sub

    Private Sub btn_AenderungAbbrechen_Click(sender As System.Object, e As System.EventArgs) Handles btn_AenderungAbbrechen.Click

        ' Writes the panel's seat, course and extra text back into the active booking before
        ' closing; CInt throws if the seat text is not numeric.
        TischArtikelListe(AktiveBuchungsID).Untertisch = CInt(ComboBox_Sitzplatz.Text)
        TischArtikelListe(AktiveBuchungsID).Speisenfolge = ComboBox_Gangfolge.Text
        TischArtikelListe(AktiveBuchungsID).Zusatztext = TextBox_Zusatztext.Text
        AktualisiereBuchungsListBox()
        ' Drops a pending "mit"/"ohne" or starred prefix so that it does not carry over to the
        ' next booking.
        Modifikator_Vorwahl = ""
        Panel_Aenderungen.Visible = False

    End Sub

    Private Sub btn_alle_Click(sender As System.Object, e As System.EventArgs) Handles btn_alle.Click

        ' Switches to the full modifier list and forgets any pending pick.
        ZeigeAlleModifikatoren()
        GewaehlteModifikation = ""

    End Sub

    Private Sub btn_Spezifisch_Click(sender As System.Object, e As System.EventArgs) Handles btn_Spezifisch.Click

        Dim i As Integer

        ' Shows the active booking's article-specific list. Unlike ZeigeFolgeArtikel, there is no
        ' fallback to all modifiers when that list is empty.
        For i = 1 To MaxArtikelAnzahlLoaded
            If TischArtikelListe(AktiveBuchungsID).Artikelnummer = Artikelliste(i).Artikelnummer Then
                ZeigeModifikatoren(Artikelliste(i).FolgeartikelOpt)
                Exit For
            End If
        Next i

        GewaehlteModifikation = ""

    End Sub

    Private Sub ListBox_Modifikationen_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ListBox_Modifikationen.SelectedIndexChanged

        Dim FolgeBez As String = ""
        Dim Basisartikel, i, iii As Integer

        If ListBox_Modifikationen.SelectedIndex <> -1 Then
            ' The selected row index reads the arrays filled by ZeigeAlleModifikatoren or
            ' ZeigeModifikatoren; both keep row and slot equal.
            GewaehlteModifikation = FolgeArtikelNummernInListe(ListBox_Modifikationen.SelectedIndex)
            FolgeBez = FolgeArtikelBezeichnungenInListe(ListBox_Modifikationen.SelectedIndex)
            ' The empty trailing row exits here, which also skips the redraw at the end.
            If Trim(GewaehlteModifikation) = "" Then Exit Sub
            If FolgeBez.Length > 2 Then
                ' A description ending in "*" acts as a prefix group rather than an item. For
                ' example, "extra*" sets the prefix "extra " with multiplier 1 and replaces the
                ' list with that article's follow list, so the next pick is booked with the
                ' prefix.
                If Microsoft.VisualBasic.Right(FolgeBez, 1) = "*" Then
                    Modifikator_Vorwahl = Microsoft.VisualBasic.Left(FolgeBez, Len(FolgeBez) - 1) & " "
                    Modifikator_Multiplikator = 1
                    Basisartikel = 0

                    For i = 1 To MaxArtikelAnzahlLoaded
                        If GewaehlteModifikation = Artikelliste(i).Artikelnummer Then
                            Basisartikel = i
                            Exit For
                        End If
                    Next i
                    If Artikelliste(Basisartikel).FolgeartikelOpt <> "" Then ZeigeModifikatoren(Artikelliste(Basisartikel).FolgeartikelOpt)
                    Exit Sub
                End If
            End If

            For iii = 1 To MaxArtikelAnzahlLoaded
                If GewaehlteModifikation = Artikelliste(iii).Artikelnummer Then Exit For
            Next iii

            ' Books the picked article onto the active booking with the current prefix and
            ' multiplier, then resets both so the next pick starts plain.
            BucheFolgeArtikel(GewaehlteModifikation, Modifikator_Multiplikator, AktiveBuchungsID, Modifikator_Vorwahl, 0)
            GewaehlteModifikation = ""
            Modifikator_Vorwahl = ""
            Modifikator_Multiplikator = 1

        End If

        ' Also runs when the selection becomes -1, for example after the list is cleared.
        AktualisiereBuchungsListBox()

    End Sub

    Private Sub btn_mit_Click(sender As System.Object, e As System.EventArgs) Handles btn_mit.Click

        ' A second press on "mit" clears the prefix; the multiplier is 1 either way.
        If Modifikator_Vorwahl = "mit" Then
            Modifikator_Vorwahl = ""
            Modifikator_Multiplikator = 1
        Else
            Modifikator_Vorwahl = "mit"
            Modifikator_Multiplikator = 1
        End If

    End Sub

    Private Sub btn_ohne_Click(sender As System.Object, e As System.EventArgs) Handles btn_ohne.Click

        ' "ohne" books with multiplier -1. Pressing it again clears it, and pressing "mit"
        ' switches directly.
        If Modifikator_Vorwahl = "ohne" Then
            Modifikator_Vorwahl = ""
            Modifikator_Multiplikator = 1
        Else
            Modifikator_Vorwahl = "ohne"
            Modifikator_Multiplikator = -1
        End If

    End Sub

    ''' <summary>
    ''' Hides the level buttons and disables booking controls until Button_abbrechenSplitt_Click or
    ''' Button_Teilabrechnung_Click restores them.
    ''' </summary>
    Public Sub ShowTischSplitt()

        btn_Ebene1.Visible = False
        btn_Ebene2.Visible = False

        lbl_SplittTitel.Text = "Tisch splitten / Teilabrechnung"
        Panel_Splitt.Top = 90
        Panel_Splitt.Height = 1190
        Panel_Splitt.Width = 720
        Panel_Splitt.Left = Panel_Touchtasten.Left
        Panel_Splitt.Visible = True

        ListBox_Buchung.Enabled = False
        btn_modifikation.Enabled = False
        btn_Storno.Enabled = False
        btn_Plus.Enabled = False
        ComboBox_quellplatz.Text = Tischteilungsflag.ToString
        ' The target starts on 1 when the source is seat 0, and on 0 otherwise, so the two never
        ' begin equal.
        If Tischteilungsflag = 0 Then ComboBox_Zielplatz.Text = "1" Else ComboBox_Zielplatz.Text = "0"
        ZeigeSplittListbox()

    End Sub

    ''' <summary>
    ''' Lists the bookings on seat Tischteilungsflag, each main item directly followed by its
    ''' indented follow items. BuchungsID maps a row to InterneID, and ListIndex records each item's
    ''' row.
    ''' </summary>
    Public Sub ZeigeSplittListbox()

        Dim i, ii As Integer
        Dim Zeile As Integer
        Dim GesamtStr As String = ""
        Dim Anzahl As String = ""
        Dim Artikel As String = ""
        Dim Preis As String = ""
        Dim SumNetto As Double = 0
        Dim SumZahlenMaessig As Double = 0
        Dim lidx As Integer = 0
        Dim TischKennung As String = ""

        ReDim BuchungsID(1000)

        ' AngezeigtTemp is reset first so that each item is listed once, either as a main row or
        ' under its parent.
        For i = 1 To MaxArtikelAufTischEver
            TischArtikelListe(i).AngezeigtTemp = False
        Next i
        Zeile = 0
        ListBox_Splitt.Items.Clear()

        For i = 1 To MaxArtikelAufTischEver

            If TischArtikelListe(i).Artikelnummer <> "" And Tischteilungsflag = TischArtikelListe(i).Untertisch And TischArtikelListe(i).Menge <> -0.0012 And TischArtikelListe(i).AngezeigtTemp = False Then

                SumNetto += TischArtikelListe(i).Menge * TischArtikelListe(i).Preis
                SumZahlenMaessig += TischArtikelListe(i).Menge
                ' A leading "!" marks an item whose quantity differs from the already-booked
                ' quantity.
                If TischArtikelListe(i).Menge <> TischArtikelListe(i).MengeSchonGebucht Then GesamtStr = "!" Else GesamtStr = ""
                If TischArtikelListe(i).Untertisch <> 0 Then TischKennung = "#" & TischArtikelListe(i).Untertisch.ToString & " " Else TischKennung = ""

                ' The quantity is right-aligned to two characters: 3 gives " 3 " and 12 gives "12
                ' ". Anything over 99 shows as "## ".
                Anzahl = Microsoft.VisualBasic.Right(" " & TischArtikelListe(i).Menge.ToString, 2) & " "
                If TischArtikelListe(i).Menge > 99 Then Anzahl = "## "
                Artikel = Microsoft.VisualBasic.Left(TischKennung & GesamtStr & TischArtikelListe(i).Bezeichnung & Microsoft.VisualBasic.Space(20), 20) & " "
                ' Only the last six characters of the formatted price are kept, so longer values
                ' lose their leading digits.
                Preis = Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(6) & Microsoft.VisualBasic.FormatNumber(TischArtikelListe(i).Preis, 2), 6)
                ListBox_Splitt.Items.Add(Anzahl & Artikel & Preis)
                ' Zeile and lidx start together and rise together, so BuchungsID(row) and
                ' ListIndex always agree.
                BuchungsID(Zeile) = TischArtikelListe(i).InterneID
                Zeile += 1
                TischArtikelListe(i).ListIndex = lidx
                lidx += 1
                TischArtikelListe(i).AngezeigtTemp = True

                For ii = 1 To MaxArtikelAufTischEver
                    ' A follow item belongs to this row when its InterneSubID equals the parent's
                    ' InterneID on the same seat. It uses a 19-character name field after a
                    ' three-space indent.
                    If TischArtikelListe(ii).AngezeigtTemp = False And TischArtikelListe(ii).Menge <> 0 And TischArtikelListe(i).InterneID = TischArtikelListe(ii).InterneSubID And TischArtikelListe(i).Untertisch = TischArtikelListe(ii).Untertisch Then 'Folgeartikel
                        SumNetto += TischArtikelListe(ii).Menge * TischArtikelListe(ii).Preis
                        SumZahlenMaessig += TischArtikelListe(ii).Menge
                        If TischArtikelListe(ii).Menge <> TischArtikelListe(ii).MengeSchonGebucht Then GesamtStr = "!" Else GesamtStr = ""
                        Anzahl = Microsoft.VisualBasic.Right(" " & TischArtikelListe(ii).Menge.ToString, 2) & " "
                        If TischArtikelListe(ii).Menge > 99 Then Anzahl = "## "
                        Artikel = Microsoft.VisualBasic.Left(TischKennung & GesamtStr & TischArtikelListe(ii).Bezeichnung & Microsoft.VisualBasic.Space(19), 19) & " "
                        Preis = Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(6) & Microsoft.VisualBasic.FormatNumber(TischArtikelListe(ii).Preis, 2), 6)
                        ListBox_Splitt.Items.Add("   " & Anzahl & Artikel & Preis)
                        BuchungsID(Zeile) = TischArtikelListe(ii).InterneID
                        Zeile += 1
                        TischArtikelListe(ii).ListIndex = lidx
                        lidx += 1
                        TischArtikelListe(ii).AngezeigtTemp = True
                    End If
                Next ii
            End If
        Next i


        ' The sum row is added last; its BuchungsID slot stays 0 from the ReDim.
        ListBox_Splitt.Items.Add("   Summe: " & Microsoft.VisualBasic.FormatNumber(SumNetto, 2))
        lbl_Summe.Text = Microsoft.VisualBasic.FormatNumber(SumNetto, 2)

    End Sub

    Private Sub Button_abbrechenSplitt_Click(sender As System.Object, e As System.EventArgs) Handles Button_abbrechenSplitt.Click

        btn_Ebene1.Visible = True
        btn_Ebene2.Visible = True
        btn_modifikation.Enabled = True
        btn_Storno.Enabled = True
        btn_Plus.Enabled = True
        ListBox_Buchung.Enabled = True
        AktualisiereBuchungsListBox()
        ' Restores the booking controls and hides the split panel and sum label without changing
        ' any booking.
        lbl_Summe.Visible = False
        Panel_Splitt.Visible = False

    End Sub

    Private Sub Button_Teilabrechnung_Click(sender As System.Object, e As System.EventArgs) Handles Button_Teilabrechnung.Click

        btn_Ebene1.Visible = True
        btn_Ebene2.Visible = True
        btn_modifikation.Enabled = True
        btn_Storno.Enabled = True
        btn_Plus.Enabled = True
        ListBox_Buchung.Enabled = True
        lbl_Summe.Visible = False
        ' Seat 0 needs confirmation, since the split-off part is usually on the other seat; "No"
        ' exits before the panel closes.
        If ComboBox_quellplatz.Text = "0" Then
            Dim Result As MsgBoxResult = MessageBox.Show("Wirklich den Platz 0 abrechnen? Um den gesplitteten Teil abzurechnen klicken Sie vorher auf '< tauschen>'", "Platz 0 abrechnen?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
            If Result = MsgBoxResult.No Then Exit Sub
        End If

        Panel_Splitt.Visible = False
        ' The leading "0" turns an empty text into seat 0, and "3" becomes "03", which is 3.
        Tischteilungsflag = CInt("0" & ComboBox_quellplatz.Text)
        AktualisiereBuchungsListBox()
        Listenansicht = False
        Panel_Touchtasten.Visible = True
        ' The caption contains "Änderung", so btn_modifikation_Click opens the change panel.
        btn_modifikation.Text = "Änderung zu"
        EinmalNichtNachUnterTischFragen = True

        ZeigeTouchScreenTasten(SplittTouchEbene)

        ' Replaces the title on two lines, for example "Teilabrechnung" and "Tisch 12/3".
        lbl_Titel.Text = "Teilabrechnung" & ControlChars.NewLine & "Tisch " & Tischnummer.ToString & "/" & ComboBox_quellplatz.Text
    End Sub

    Private Sub btn_tauschen_Click(sender As System.Object, e As System.EventArgs) Handles btn_tauschen.Click

        Dim Temp As String = ComboBox_quellplatz.Text

        ComboBox_quellplatz.Text = ComboBox_Zielplatz.Text
        ComboBox_Zielplatz.Text = Temp
        ' After the swap, the seat is recomputed from the new source and the list is rebuilt for
        ' it.
        PruefeQuelleZiel()
        ZeigeSplittListbox()

    End Sub

    Private Sub ComboBox_quellplatz_Click(sender As System.Object, e As System.EventArgs) Handles ComboBox_quellplatz.Click

        ' Opens the dropdown on a single tap.
        ComboBox_quellplatz.DroppedDown = True

    End Sub

    Private Sub ComboBox_quellplatz_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox_quellplatz.SelectedIndexChanged
        PruefeQuelleZiel()
    End Sub

    ''' <summary>
    ''' Equal source and target disable splitting and reset the seat to 0; otherwise the seat
    ''' becomes the source. For example, source "2" and target "0" give 2.
    ''' </summary>
    Public Sub PruefeQuelleZiel()

        If ComboBox_Zielplatz.Text = ComboBox_quellplatz.Text Then
            ListBox_Splitt.Enabled = False
            Button_Teilabrechnung.Enabled = False
            Tischteilungsflag = 0
        Else
            ListBox_Splitt.Enabled = True
            Button_Teilabrechnung.Enabled = True
            Tischteilungsflag = CInt("0" & ComboBox_quellplatz.Text)
        End If

    End Sub

    Private Sub ComboBox_Zielplatz_Click(sender As System.Object, e As System.EventArgs) Handles ComboBox_Zielplatz.Click
        ' Same single-tap dropdown as the source combo.
        ComboBox_Zielplatz.DroppedDown = True
    End Sub

    Private Sub ComboBox_Zielplatz_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox_Zielplatz.SelectedIndexChanged

        ' Either combo's change revalidates the source and target pair.
        PruefeQuelleZiel()

    End Sub
End Class
