' Manages the current table's order: it adds catalog articles to the shared TischArtikelListe,
' cancels them one unit at a time, and redraws the booking list. Bucheartikel and
' BucheFolgeArtikel each write the next free slot at MaxArtikelAufTischLoaded + 1 and then advance
' that counter, so an entry's InterneID equals its index in TischArtikelListe.
' AktualisiereBuchungsListBox turns the entries into fixed-width rows, puts linked sub-entries
' under their main entry, and fills BuchungsID so that a list row leads back to its entry. The two
' list boxes and btn_modifikation share AktuelleArtikelnummer, AktiveBuchungsID and the button's
' caption, and that caption decides whether a click books an article or opens changes.
Partial Public Class frm_buchen
    Inherits System.Windows.Forms.Form

    Private Sub btn_Storno_Click(sender As Object, e As EventArgs) Handles btn_Storno.Click
        ' In demo mode only the caption changes and nothing is cancelled.
        If Demomodus Then
            btn_Storno.Text = "In der Demo nicht möglich"
            Exit Sub
        End If
        ' AktiveBuchungsID 0 means no entry is selected, so the click does nothing.
        If (AktiveBuchungsID <> 0) Then
            If (PDABediener.SofortstornoVerbieten) Then
                MsgBox("Sie besitzen weder Storno- noch Sofortstornorechte!")
                Exit Sub
            End If
            ' Only entries whose whole quantity is already booked need the cancel right. Example:
            ' Menge 3 with MengeSchonGebucht 2 can still lose one unbooked unit without it, while
            ' Menge 2 with MengeSchonGebucht 2 cannot. A negative quantity also skips this check.
            If ((TischArtikelListe(AktiveBuchungsID).Menge <= TischArtikelListe(AktiveBuchungsID).MengeSchonGebucht) And Not PDABediener.StornoRecht And (TischArtikelListe(AktiveBuchungsID).Menge >= 0)) Then
                MsgBox("Sie besitzen keine Stornorechte für bereits verbuchte Artikel!")
                Exit Sub
            End If
            ZeigeTitel("Storno " & TischArtikelListe(AktiveBuchungsID).Bezeichnung)
            TischArtikelListe(AktiveBuchungsID).Menge -= 1
            ' After a cancel, the entry no longer points at a main entry, so the next redraw shows
            ' it as its own row and not under a parent.
            TischArtikelListe(AktiveBuchungsID).InterneSubID = -1
            ' When the last unit is gone, every sub-entry linked to this entry through
            ' InterneSubID is set to quantity 0 as well. The selection and both button captions
            ' are then reset.
            If (TischArtikelListe(AktiveBuchungsID).Menge = 0) Then
                Dim I As Integer
                For I = 1 To MaxArtikelAufTischEver
                    If TischArtikelListe(I).InterneSubID = TischArtikelListe(AktiveBuchungsID).InterneID Then
                        TischArtikelListe(I).Menge = 0
                    End If
                Next
                AktiveBuchungsID = 0
                btn_Storno.Text = "Storno"
                btn_modifikation.Text = "Änderung"
            End If
            AktualisiereBuchungsListBox()
        End If
    End Sub
    Private Sub btn_xX_1_Click(sender As Object, e As EventArgs)
        Listenansicht = False
        Panel_Touchtasten.Visible = True
        ZeigeTouchScreenTasten(1)
    End Sub

    ''' <summary>
    ''' Rebuilds the visible booking list from TischArtikelListe and recomputes the totals, and each
    ''' BuchungsID slot holds the InterneID of the entry shown in that row. Run it after any change
    ''' to the entries, because the selection handler reads BuchungsID by row number.
    ''' </summary>
    Public Sub AktualisiereBuchungsListBox()
        Dim Statuscode As String = ""
        Dim Menge As String = ""
        Dim Bezeichnung As String = ""
        Dim Preis As String = ""
        Dim Gesamtsumme As Double = 0
        Dim UntertischGesamtsumme As Double = 0
        Dim ListeZähler As Integer = 0
        Dim Unterteiler As String = ""
        Dim TempIndex As Integer

        ' Clears the row mapping. Every slot starts at 0, and that includes the slot for the final
        ' total row, since this pass never assigns it.
        ReDim BuchungsID(0 To 1000)

        MaxArtikelEintraege = 0
        GlobalGesamtSumme = 0
        ' The first pass counts the filled entries and totals quantity times price over every
        ' sub-table. It also clears the AngezeigtTemp marks that the second pass uses so that no
        ' entry is shown twice.
        For TempIndex = 1 To MaxArtikelAufTischEver
            If TischArtikelListe(TempIndex).Artikelnummer <> "" Then
                MaxArtikelEintraege += 1
                GlobalGesamtSumme += TischArtikelListe(TempIndex).Menge * TischArtikelListe(TempIndex).Preis
            End If
            TischArtikelListe(TempIndex).AngezeigtTemp = False
        Next

        Dim TempBuchungsIDCounter As Integer = 0
        'Neue Sortierung Artikel (auch nach Unterbestellungen) Anfang
        ListBox_Buchung.Items.Clear()
        ' This walks only indices 1 to the count of filled entries, so it reaches every entry only
        ' when the filled entries sit at the lowest indices. An entry is shown if it belongs to
        ' the current sub-table or if all sub-tables are shown.
        For TempListIndex = 1 To MaxArtikelEintraege
            If (TischArtikelListe(TempListIndex).Artikelnummer <> "") And ((Tischteilungsflag = TischArtikelListe(TempListIndex).Untertisch) Or (AlleUnterTischeZeigen)) Then
                If TischArtikelListe(TempListIndex).AngezeigtTemp = False Then
                    Gesamtsumme += TischArtikelListe(TempListIndex).Menge * TischArtikelListe(TempListIndex).Preis
                    UntertischGesamtsumme += TischArtikelListe(TempListIndex).Menge
                    ' A "!" before the name marks an entry whose quantity differs from what is
                    ' already booked.
                    If (TischArtikelListe(TempListIndex).Menge <> TischArtikelListe(TempListIndex).MengeSchonGebucht) Then
                        Statuscode = "!"
                    Else
                        Statuscode = ""
                    End If
                    ' A nonzero Untertisch puts "#n " before the name. The sub-entry rows below
                    ' reuse this same prefix.
                    If TischArtikelListe(TempListIndex).Untertisch Then
                        Unterteiler = "#" & TischArtikelListe(TempListIndex).Untertisch.ToString & " "
                    Else
                        Unterteiler = ""
                    End If
                    ' The quantity takes 2 characters plus a space: 3 gives " 3 ", 12 gives "12 ",
                    ' and anything over 99 shows as "## ".
                    Menge = Strings.Right(" " & (TischArtikelListe(TempListIndex).Menge).ToString, 2) & " "
                    If (TischArtikelListe(TempListIndex).Menge > 99) Then
                        Menge = "## "
                    End If
                    ' The name field is padded or cut to 20 characters and then a space is added.
                    ' If the entry has extra text, that trailing space becomes "+".
                    Bezeichnung = Strings.Left(Unterteiler & Statuscode & TischArtikelListe(TempListIndex).Bezeichnung & Space(20), 20) & " "
                    ' The price has two decimals and is padded to 6 characters, so the price
                    ' column lines up.
                    Preis = FormatNumber(TischArtikelListe(TempListIndex).Preis, 2).PadLeft(6)
                    If (TischArtikelListe(TempListIndex).Zusatztext <> "") Then
                        Bezeichnung = Strings.Left(Bezeichnung, 20) & "+"
                    End If
                    ListBox_Buchung.Items.Add(Menge & Bezeichnung & Preis)
                    BuchungsID(TempBuchungsIDCounter) = TischArtikelListe(TempListIndex).InterneID
                    TempBuchungsIDCounter += 1
                    TischArtikelListe(TempListIndex).ListIndex = ListeZähler
                    ListeZähler += 1
                    TischArtikelListe(TempListIndex).AngezeigtTemp = True
                    ' Once a main row is written, its unshown sub-entries are added right under
                    ' it, indented by three spaces. A sub-entry must have a nonzero quantity, an
                    ' InterneSubID equal to this row's InterneID, and the same sub-table.
                    For TempListIndex2 = 1 To MaxArtikelEintraege
                        If TischArtikelListe(TempListIndex2).AngezeigtTemp = False And TischArtikelListe(TempListIndex2).Menge <> 0 And TischArtikelListe(TempListIndex).InterneID = TischArtikelListe(TempListIndex2).InterneSubID And TischArtikelListe(TempListIndex).Untertisch = TischArtikelListe(TempListIndex2).Untertisch Then
                            Gesamtsumme += TischArtikelListe(TempListIndex2).Menge * TischArtikelListe(TempListIndex2).Preis
                            UntertischGesamtsumme += TischArtikelListe(TempListIndex2).Menge
                            If (TischArtikelListe(TempListIndex2).Menge <> TischArtikelListe(TempListIndex2).MengeSchonGebucht) Then
                                Statuscode = "!"
                            Else
                                Statuscode = ""
                            End If
                            Menge = Strings.Right(" " & (TischArtikelListe(TempListIndex2).Menge).ToString, 2) & " "
                            If (TischArtikelListe(TempListIndex2).Menge > 99) Then
                                Menge = "## "
                            End If
                            ' The name field shrinks to 19 characters here, so the indented
                            ' sub-rows stay in the same overall width.
                            Bezeichnung = Strings.Left(Unterteiler & Statuscode & TischArtikelListe(TempListIndex2).Bezeichnung & Space(19), 19) & " "
                            Preis = FormatNumber(TischArtikelListe(TempListIndex2).Preis, 2).PadLeft(6)
                            ListBox_Buchung.Items.Add("   " & Menge & Bezeichnung & Preis)
                            BuchungsID(TempBuchungsIDCounter) = TischArtikelListe(TempListIndex2).InterneID
                            TempBuchungsIDCounter += 1
                            TischArtikelListe(TempListIndex2).ListIndex = ListeZähler
                            ListeZähler += 1
                            TischArtikelListe(TempListIndex2).AngezeigtTemp = True
                        End If
                    Next TempListIndex2
                End If
            End If

        Next TempListIndex
        ' The total row comes last and covers only the rows shown. Its value is also kept in
        ' GlobalUnterTischGesamtSumme.
        ListBox_Buchung.Items.Add("   GESAMTSUMME: " & FormatNumber(Gesamtsumme, 2))
        GlobalUnterTischGesamtSumme = Gesamtsumme
        'Neue Sortierung Artikel (auch nach Unterbestellungen) Ende
    End Sub
    ''' <summary>
    ''' A double-click runs whatever action btn_modifikation's current caption selects.
    ''' </summary>
    Private Sub ListBox_Buchung_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ListBox_Buchung.MouseDoubleClick
        btn_modifikation_Click(sender, e)
    End Sub

    Private Sub ListBox_Buchung_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox_Buchung.SelectedIndexChanged
        If ListBox_Buchung.SelectedIndex < 0 Then
            Exit Sub
        End If
        ' The row number is turned into an InterneID through BuchungsID. Because InterneID equals
        ' the entry's index, that value is used directly as the index into TischArtikelListe.
        AktiveBuchungsID = BuchungsID(ListBox_Buchung.SelectedIndex)
        ' An entry with no name, such as slot 0 that the total row leads to, leaves the selection
        ' state and captions unchanged.
        If TischArtikelListe(AktiveBuchungsID).Bezeichnung = "" Then
            Exit Sub
        End If
        AktuelleArtikelnummer = TischArtikelListe(AktiveBuchungsID).Artikelnummer
        AktuelleArtikelbezeichnung = TischArtikelListe(AktiveBuchungsID).Bezeichnung
        btn_Storno.Text = "Storno" & vbCrLf & AktuelleArtikelbezeichnung
        btn_modifikation.Text = "Änderung " & AktuelleArtikelbezeichnung
        ZeigeTitel(AktuelleArtikelbezeichnung)
    End Sub

    ''' <summary>
    ''' Appends one catalog article to the table with its price taken from the active price level.
    ''' HauptArtikelIndex -1 books a main entry, a positive value links the entry under that main
    ''' entry, and -2 books a follow-up article. A follow-up article is stored as a main entry, but
    ''' the method returns right after writing it.
    ''' </summary>
    Public Sub Bucheartikel(ArtikelIndex As Integer, BuchungsMenge As Double, Optional HauptArtikelIndex As Integer = -1)
        'Richtige Preiseinstufung
        Dim FolgeartikelFlag As Boolean = False
        Dim NormalPreisFlag As Boolean = False

        If (HauptArtikelIndex = -2) Then
            FolgeartikelFlag = True
            HauptArtikelIndex = -1
        End If

        ' An empty group is set to "1" in the catalog itself, so the message shows once and the
        ' CInt calls below do not fail on an empty string.
        If (Artikelliste(ArtikelIndex).Artikelgruppe = "") Then
            MsgBox("Artikelgruppe für diesen Artikel nicht definiert!")
            Artikelliste(ArtikelIndex).Artikelgruppe = "1"
        End If

        ' Price level 0 uses Preis1 and Steuer1 directly. A higher level picks its price rule with
        ' Berechnung, and when NormalPreisFlag is set the code falls back to Preis1 and Steuer1.
        If (AktuellePreisebene > 0) Then
            Select Case Preisebenen(AktuellePreisebene).Berechnung
                ' Berechnung values 0 to 4 choose the stored price columns 2 to 6. A column price
                ' of 0 counts as not defined, and the normal price is used instead.
                Case 0
                    'Preisebene 2 
                    If (Artikelliste(ArtikelIndex).Preis2 = 0) Then
                        NormalPreisFlag = True
                    End If
                    TischArtikelListe(MaxArtikelAufTischLoaded + 1).Preis = Artikelliste(ArtikelIndex).Preis2
                    TischArtikelListe(MaxArtikelAufTischLoaded + 1).Steuer = Artikelliste(ArtikelIndex).Steuer2
                Case 1
                    'Preisebene 3 
                    If (Artikelliste(ArtikelIndex).Preis3 = 0) Then
                        NormalPreisFlag = True
                    End If
                    TischArtikelListe(MaxArtikelAufTischLoaded + 1).Preis = Artikelliste(ArtikelIndex).Preis3
                    TischArtikelListe(MaxArtikelAufTischLoaded + 1).Steuer = Artikelliste(ArtikelIndex).Steuer3
                Case 2
                    'Preisebene 4 
                    If (Artikelliste(ArtikelIndex).Preis4 = 0) Then
                        NormalPreisFlag = True
                    End If
                    TischArtikelListe(MaxArtikelAufTischLoaded + 1).Preis = Artikelliste(ArtikelIndex).Preis4
                    TischArtikelListe(MaxArtikelAufTischLoaded + 1).Steuer = Artikelliste(ArtikelIndex).Steuer4
                Case 3
                    'Preisebene 5 
                    If (Artikelliste(ArtikelIndex).Preis5 = 0) Then
                        NormalPreisFlag = True
                    End If
                    TischArtikelListe(MaxArtikelAufTischLoaded + 1).Preis = Artikelliste(ArtikelIndex).Preis5
                    TischArtikelListe(MaxArtikelAufTischLoaded + 1).Steuer = Artikelliste(ArtikelIndex).Steuer5
                Case 4
                    'Preisebene 6 
                    If (Artikelliste(ArtikelIndex).Preis6 = 0) Then
                        NormalPreisFlag = True
                    End If
                    TischArtikelListe(MaxArtikelAufTischLoaded + 1).Preis = Artikelliste(ArtikelIndex).Preis6
                    TischArtikelListe(MaxArtikelAufTischLoaded + 1).Steuer = Artikelliste(ArtikelIndex).Steuer6
                Case 5
                    'Preisebene 1 mit x% Rabatt 
                    If (Preisebenen(AktuellePreisebene).Prozentabzug = 0) Or Preisebenen(AktuellePreisebene).Prozentabzug > 100 Then
                        NormalPreisFlag = True
                    Else
                        ' For example, Preis1 10.00 with Prozentabzug 20 gives 10 / 100 * 80 =
                        ' 8.00. A discount of 0 or more than 100 falls back to the normal price.
                        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Preis = Artikelliste(ArtikelIndex).Preis1 / 100 * (100 - Preisebenen(AktuellePreisebene).Prozentabzug)
                        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Steuer = Artikelliste(ArtikelIndex).Steuer1
                    End If
            End Select
            ' Gueltigkeit 1 applies the level only to one article group and Gueltigkeit 2 applies
            ' it to every group except that one. The level's group number is one less than the
            ' catalog's, which is why 1 is added before comparing.
            Select Case Preisebenen(AktuellePreisebene).Gueltigkeit
                Case 1 'Nur für
                    If (Preisebenen(AktuellePreisebene).Artikelgruppe + 1 <> CInt(Artikelliste(ArtikelIndex).Artikelgruppe)) Then
                        NormalPreisFlag = True
                    End If
                Case 2 'nicht für
                    If (Preisebenen(AktuellePreisebene).Artikelgruppe + 1 = CInt(Artikelliste(ArtikelIndex).Artikelgruppe)) Then
                        NormalPreisFlag = True
                    End If
            End Select
            If NormalPreisFlag Then
                TischArtikelListe(MaxArtikelAufTischLoaded + 1).Preis = Artikelliste(ArtikelIndex).Preis1
                TischArtikelListe(MaxArtikelAufTischLoaded + 1).Steuer = Artikelliste(ArtikelIndex).Steuer1
                TischArtikelListe(MaxArtikelAufTischLoaded + 1).Bezeichnung = Artikelliste(ArtikelIndex).Artikelbezeichnung
            Else
                ' A discounted entry carries the level's prefix and suffix around the article
                ' name. Trim removes the outer spaces when the prefix or suffix is empty.
                TischArtikelListe(MaxArtikelAufTischLoaded + 1).Bezeichnung = Trim(Preisebenen(AktuellePreisebene).Prefix & " " & Artikelliste(ArtikelIndex).Artikelbezeichnung & " " & Preisebenen(AktuellePreisebene).Suffix)
            End If
        Else
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).Preis = Artikelliste(ArtikelIndex).Preis1
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).Steuer = Artikelliste(ArtikelIndex).Steuer1
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).Bezeichnung = Artikelliste(ArtikelIndex).Artikelbezeichnung
        End If
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Normalpreis = Artikelliste(ArtikelIndex).Preis1
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Artikelnummer = Artikelliste(ArtikelIndex).Artikelnummer
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Menge = BuchungsMenge
        ' The new entry's ID is its own slot index. That ties the entry to BuchungsID and to the
        ' InterneSubID links.
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).InterneID = MaxArtikelAufTischLoaded + 1
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).InterneSubID = HauptArtikelIndex
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Untertisch = Tischteilungsflag
        If TischArtikelListe(MaxArtikelAufTischLoaded + 1).Untertisch Then
            GibtUntertische = True
        End If
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Zusatztext = Artikelliste(ArtikelIndex).Zusatztext
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Speisenfolge = Artikelliste(ArtikelIndex).Speisenfolge

        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Artikelgruppe = CInt(Artikelliste(ArtikelIndex).Artikelgruppe)
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Drucker1 = Artikelliste(ArtikelIndex).Bondrucker1
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Drucker2 = Artikelliste(ArtikelIndex).Bondrucker2
        ' The counter moves forward only after the slot is fully written. Nested bookings further
        ' down then take the slots after this one.
        MaxArtikelAufTischLoaded += 1
        ' A follow-up article stops here. It does not change the selection, it does not ask for a
        ' price, and its own follow-up articles are not booked.
        If FolgeartikelFlag Then Exit Sub
        AktiveBuchungsID = MaxArtikelAufTischLoaded
        ' For an article with a variable price, the input panel is laid over the touch-key panel
        ' at the same position and size. The label shows the normal price and the price just set.
        If Artikelliste(ArtikelIndex).VariablerVerkaufspreis Then
            Panel_Inputbox.Left = Panel_Touchtasten.Left
            Panel_Inputbox.Top = Panel_Touchtasten.Top
            Panel_Inputbox.Height = Panel_Touchtasten.Height
            Panel_Inputbox.Width = Panel_Touchtasten.Width
            Panel_Inputbox.Visible = True
            TextBox_preis.Enabled = True
            TextBox_preis.Text = ""
            lbl_preiseingeben.Text = "Preis für " & TischArtikelListe(AktiveBuchungsID).Bezeichnung
            lbl_preiseingabe.Text = "Normalpreis: " & FormatNumber(TischArtikelListe(AktiveBuchungsID).Normalpreis, 2) & vbCrLf & "aktueller Preis: " & FormatNumber(TischArtikelListe(AktiveBuchungsID).Preis, 2)
            TextBox_preis.Focus()
        End If
        ' Folgeartikel is a comma-separated list of article numbers. Every catalog entry whose
        ' number matches a trimmed item is booked with quantity 1 as a separate main entry.
        ' AktiveBuchungsID was set before these bookings, so it still points at this article.
        If (Artikelliste(ArtikelIndex).Folgeartikel <> "") Then
            Dim Folgeartikel() As String = Artikelliste(ArtikelIndex).Folgeartikel.Split(","c)
            Dim Searchstring As String
            For FolgeartikelCounter As Integer = 0 To Folgeartikel.Length - 1
                Searchstring = Trim(Folgeartikel(FolgeartikelCounter))
                For TempCounter As Integer = 1 To MaxArtikelAnzahlLoaded
                    If (Searchstring = Artikelliste(TempCounter).Artikelnummer) Then
                        Bucheartikel(TempCounter, 1, -2)
                    End If
                Next
            Next
        End If
        ZeigeTitel(Artikelliste(ArtikelIndex).Artikelbezeichnung)
        btn_Storno.Text = "Storno" & vbCrLf & Artikelliste(ArtikelIndex).Artikelbezeichnung
        btn_modifikation.Text = "Änderung " & Artikelliste(ArtikelIndex).Artikelbezeichnung
    End Sub
    ''' <summary>
    ''' Books an article, found by number or by catalog index, as a sub-entry of the entry at
    ''' HauptArtikelIndex, and marks that entry as modified. The price is always Preis1 and Steuer1
    ''' whatever the active price level, and Prefix goes before the name. The selection and captions
    ''' stay unchanged, and the booking list still has to be redrawn afterwards.
    ''' </summary>
    Public Sub BucheFolgeArtikel(ArtNr As String, BuchungsMenge As Double, HauptArtikelIndex As Integer, Prefix As String, Optional ByVal Artikelindex As Integer = 0)
        'Richtige Preiseinstufung
        If (Artikelindex = 0) Then
            ' With no index given, the first catalog entry with a matching number is used.
            For TempCounter As Integer = 1 To MaxArtikelAnzahlLoaded
                If (ArtNr = Artikelliste(TempCounter).Artikelnummer) Then
                    Artikelindex = TempCounter
                    Exit For
                End If
            Next
        End If
        ' A number missing from the catalog books nothing; an empty group is handled as in Bucheartikel.
        If (Artikelindex = 0) Then Exit Sub
        If (Artikelliste(Artikelindex).Artikelgruppe = "") Then
            MsgBox("Artikelgruppe für diesen Artikel nicht definiert!")
            Artikelliste(Artikelindex).Artikelgruppe = "1"
        End If
        TischArtikelListe(HauptArtikelIndex).Modifyer = True
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Preis = Artikelliste(Artikelindex).Preis1
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Steuer = Artikelliste(Artikelindex).Steuer1
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Bezeichnung = Trim(Prefix & " " & Artikelliste(Artikelindex).Artikelbezeichnung)
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Artikelnummer = Artikelliste(Artikelindex).Artikelnummer
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Menge = BuchungsMenge
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).InterneID = MaxArtikelAufTischLoaded + 1
        ' Linking to the main entry's ID makes the redraw show this entry under its main entry,
        ' provided both are in the same sub-table.
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).InterneSubID = HauptArtikelIndex
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Untertisch = Tischteilungsflag
        If TischArtikelListe(MaxArtikelAufTischLoaded + 1).Untertisch Then
            GibtUntertische = True
        End If
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Zusatztext = Artikelliste(Artikelindex).Zusatztext
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Speisenfolge = Artikelliste(Artikelindex).Speisenfolge
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Artikelgruppe = CInt(Artikelliste(Artikelindex).Artikelgruppe)
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Drucker1 = Artikelliste(Artikelindex).Bondrucker1
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Drucker2 = Artikelliste(Artikelindex).Bondrucker2
        MaxArtikelAufTischLoaded += 1
    End Sub

    ''' <summary>
    ''' Lists the catalog in order, so list row i matches catalog index i + 1. The article number is
    ''' padded or cut to 4 characters.
    ''' </summary>
    Public Sub AktualisiereArtikelListBox()
        Dim TempCounter As Integer

        ListBox_Artikel.Items.Clear()
        For TempCounter = 1 To MaxArtikelAnzahlLoaded
            ListBox_Artikel.Items.Add(Strings.Left(Artikelliste(TempCounter).Artikelnummer & "    ", 4) & " " & Artikelliste(TempCounter).Artikelbezeichnung)
        Next
    End Sub
    Private Sub ListBox_Artikel_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ListBox_Artikel.MouseDoubleClick
        btn_modifikation_Click(sender, e)
    End Sub

    Private Sub ListBox_Artikel_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox_Artikel.SelectedIndexChanged
        ' The list is zero-based and the catalog starts at 1, so 1 is added here.
        Dim AktiveArtikelID As Integer = ListBox_Artikel.SelectedIndex + 1
        If (Artikelliste(AktiveArtikelID).Artikelnummer = "") Then
            Exit Sub
        End If
        AktuelleArtikelnummer = Artikelliste(AktiveArtikelID).Artikelnummer
        AktuelleArtikelbezeichnung = Artikelliste(AktiveArtikelID).Artikelbezeichnung
        btn_Storno.Text = "Storno" & vbCrLf & AktuelleArtikelbezeichnung
        btn_modifikation.Text = "Änderung " & AktuelleArtikelbezeichnung
        ZeigeTitel(AktuelleArtikelbezeichnung)
        ' This overwrites the "Änderung" caption set two lines above. The "buchen" caption
        ' switches btn_modifikation into booking mode.
        btn_modifikation.Text = AktuelleArtikelnummer & " buchen"
    End Sub

    Private Sub btn_modifikation_Click(sender As Object, e As EventArgs) Handles btn_modifikation.Click
        Dim TempCounter As Integer

        ' The action comes from the button caption. A caption with "buchen" books the chosen
        ' catalog article, but only while the article list is visible. A caption with "Änderung"
        ' opens changes for the selected booking.
        If (InStr(btn_modifikation.Text, "buchen") <> 0) Then
            If ((ListBox_Artikel.Visible) And (AktuelleArtikelnummer <> "")) Then
                For TempCounter = 1 To MaxArtikelAnzahlLoaded
                    If (Artikelliste(TempCounter).Artikelnummer = AktuelleArtikelnummer) Then
                        ' Only the first catalog entry with the current number is booked, as a
                        ' main entry with quantity 1, and the list is redrawn right away.
                        Bucheartikel(TempCounter, 1, -1)
                        AktualisiereBuchungsListBox()
                        Exit For
                    End If
                Next
            End If
        ElseIf (InStr(btn_modifikation.Text, "Änderung") <> 0) Then
            If AktiveBuchungsID <> 0 Then
                ZeigeFolgeArtikel(AktiveBuchungsID, 0)
            Else
                MsgBox("Kein Artikel für Änderungen gewählt")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Every price level is allowed for every caller, because the argument is ignored.
    ''' </summary>
    Public Function PreisebenenBerechtigt(ByVal PrEb As String) As Boolean
        Return True
    End Function
End Class
