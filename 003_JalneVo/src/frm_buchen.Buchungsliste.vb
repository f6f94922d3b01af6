' Keeps the booking list of the current table: articles are added to TischArtikelListe, listed in
' ListBox_Buchung and cancelled one unit at a time. Bucheartikel and BucheFolgeArtikel write each
' new entry into the slot after MaxArtikelAufTischLoaded and use that slot number as its
' InterneID, so an ID is also its array index; child entries point to their parent through
' InterneSubID. AktualisiereBuchungsListBox rebuilds the rows and the BuchungsID array that maps
' each row back to an InterneID. The selection handler turns that mapping into AktiveBuchungsID,
' which btn_Storno_Click then acts on. AktualisiereArtikelListBox fills a second list with the
' whole article catalog.
Partial Public Class frm_buchen
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Cancels one unit of the selected entry. Without Storno rights only units not yet booked can
    ''' be cancelled: with Menge 3 and MengeSchonGebucht 2 the check passes, with 2 and 2 it needs
    ''' StornoRecht, and negative quantities always pass. SofortstornoVerbieten stops every
    ''' cancellation before that check.
    ''' </summary>
    Private Sub btn_Storno_Click(sender As Object, e As EventArgs) Handles btn_Storno.Click
        ' In demo mode the button caption carries the message and nothing in the table is changed.
        If Demomodus Then
            btn_Storno.Text = "In der Demo nicht möglich"
            Exit Sub
        End If
        ' With no entry selected (ID 0) the click does nothing.
        If AktiveBuchungsID <> 0 Then
            If PDABediener.SofortstornoVerbieten Then
                MsgBox("Sie besitzen weder Storno- noch Sofortstornorechte!")
                Exit Sub
            End If
            ' The empty Then branch means the cancellation is allowed; only the Else path stops
            ' it.
            If (TischArtikelListe(AktiveBuchungsID).Menge > TischArtikelListe(AktiveBuchungsID).MengeSchonGebucht) OrElse (PDABediener.StornoRecht Or TischArtikelListe(AktiveBuchungsID).Menge < 0) Then

            Else
                MsgBox("Sie besitzen keine Stornorechte für bereits verbuchte Artikel!")
                Exit Sub
            End If
        Else
            Exit Sub
        End If

        ZeigeTitel("Storno " & TischArtikelListe(AktiveBuchungsID).Bezeichnung)

        ' AktiveBuchungsID is used directly as the array index because each entry's InterneID
        ' equals its slot number.
        TischArtikelListe(AktiveBuchungsID).Menge -= 1
        ' Setting InterneSubID to -1 detaches the entry from any parent, so the list then shows it
        ' as its own row instead of indented under the parent.
        TischArtikelListe(AktiveBuchungsID).InterneSubID = -1
        ' When the last unit is gone, every entry naming this one as parent through InterneSubID
        ' is set to quantity 0 as well, and the selection and both button captions are reset.
        If TischArtikelListe(AktiveBuchungsID).Menge = 0 Then
            For index = 1 To MaxArtikelAufTischEver
                If TischArtikelListe(index).InterneSubID = TischArtikelListe(AktiveBuchungsID).InterneID Then
                    TischArtikelListe(index).Menge = 0
                End If
            Next
            AktiveBuchungsID = 0
            btn_Storno.Text = "Storno"
            btn_modifikation.Text = "Änderung"
        End If
        ' Rebuild so that quantity, marks and totals on screen reflect the change.
        AktualisiereBuchungsListBox()
    End Sub

    Private Sub btn_xX_1_Click(sender As Object, e As EventArgs)
        'Umschaltung auf die Anzeige der Untertische
        Listenansicht = False
        Panel_Touchtasten.Visible = True
        ZeigeTouchScreenTasten(1)
    End Sub

    ''' <summary>
    ''' Rebuilds ListBox_Buchung from TischArtikelListe. Each parent row is followed directly by its
    ''' child rows (InterneSubID equal to the parent's InterneID, same Untertisch, quantity not 0),
    ''' indented by three spaces; AngezeigtTemp keeps an entry from being listed twice. BuchungsID
    ''' receives the InterneID of each row in row order, so row n maps to BuchungsID(n); the final
    ''' totals row gets no entry.
    ''' </summary>
    Sub AktualisiereBuchungsListBox()
        Dim Zeilenteil1 As String = ""
        Dim Zeilenteil1Temp As String = ""
        Dim ZeilenteilMenge As String = ""
        Dim Zeilenteil2 As String = ""

        Dim Zeilenteil3 As String = ""
        Dim GesamtsummeTemp As Double = 0

        Dim index As Integer
        Dim index2 As Integer
        Dim GesamtMengeTemp As Double = 0
        Dim ZeilenIndex As Integer = 0
        Dim Artikelgruppe As String = ""

        ' ReDim without Preserve discards the old row mapping; its slots 0 to 1000 bound how many
        ' rows can be mapped.
        ReDim BuchungsID(1000)
        ' MaxArtikelEintraege and GlobalGesamtSumme count every entry with an article number on
        ' every sub-table, while the sum shown at the end covers only the listed rows.
        MaxArtikelEintraege = 0
        GlobalGesamtSumme = 0
        For index = 1 To MaxArtikelAufTischEver
            If TischArtikelListe(index).Artikelnummer <> "" Then
                MaxArtikelEintraege += 1
                GlobalGesamtSumme += TischArtikelListe(index).Menge * TischArtikelListe(index).Preis
            End If
            ' The shown marks are reset for every slot, including empty ones, before the listing
            ' loop uses them.
            TischArtikelListe(index).AngezeigtTemp = False
        Next

        'Dies ist der teuerste Durchlauf in jedem Durchlauf, da kommt man irgend wann nicht mehr mit!!!

        index2 = 0
        ListBox_Buchung.Items.Clear()

        For index = 1 To MaxArtikelEintraege
            ' An entry is listed if it belongs to the current sub-table (Tischteilungsflag) or all
            ' sub-tables are to be shown, and it has not already appeared as a child of an earlier
            ' row.
            If TischArtikelListe(index).Artikelnummer <> "" And (Tischteilungsflag = TischArtikelListe(index).Untertisch Or AlleUnterTischeZeigen) And TischArtikelListe(index).AngezeigtTemp = False Then
                GesamtsummeTemp += TischArtikelListe(index).Menge * TischArtikelListe(index).Preis
                GesamtMengeTemp = GesamtMengeTemp + TischArtikelListe(index).Menge
                ' A leading "!" marks an entry whose quantity differs from the quantity already
                ' booked, so it has changes not yet booked.
                If TischArtikelListe(index).Menge <> TischArtikelListe(index).MengeSchonGebucht Then
                    Zeilenteil1Temp = "!"
                Else
                    Zeilenteil1Temp = ""
                End If
                ' Entries of a sub-table get "#" and its number as prefix, e.g. "#2 "; the same
                ' prefix is reused for the child rows, which share the parent's Untertisch.
                If TischArtikelListe(index).Untertisch <> 0 Then
                    Zeilenteil1 = "#" & TischArtikelListe(index).Untertisch.ToString & " "
                Else
                    Zeilenteil1 = ""
                End If
                ' The quantity is right-aligned in two characters plus a space: 5 gives " 5 ", 12
                ' gives "12 ", and anything above 99 is replaced by "## ".
                ZeilenteilMenge = Strings.Right(" " + TischArtikelListe(index).Menge.ToString, 2) & " "
                'Artikelanzahl über 99 abschneiden
                If TischArtikelListe(index).Menge > 99 Then
                    ZeilenteilMenge = "## "
                End If
                ' Prefix, mark and name are padded with spaces and cut to exactly 20 characters,
                ' followed by a space before the price.
                Zeilenteil2 = Strings.Left(Zeilenteil1 + Zeilenteil1Temp + TischArtikelListe(index).Bezeichnung + Space(20), 20) & " "

                ' The price is formatted with two decimals and right-aligned to six characters;
                ' text longer than six keeps only its last six characters.
                Zeilenteil3 = Strings.Right(Space(6) + FormatNumber(TischArtikelListe(index).Preis, 2), 6)
                If TischArtikelListe(index).Zusatztext <> "" Then
                    ' With a Zusatztext the separating space is replaced by "+", so the row keeps
                    ' its width.
                    Zeilenteil2 = Strings.Left(Zeilenteil2, 20) & "+"
                End If
                ListBox_Buchung.Items.Add(ZeilenteilMenge & Zeilenteil2 & Zeilenteil3)
                ' BuchungsID and ListIndex advance with every row added, so index2 and ZeilenIndex
                ' always hold the same value.
                BuchungsID(index2) = TischArtikelListe(index).InterneID
                index2 += 1
                TischArtikelListe(index).ListIndex = ZeilenIndex
                ZeilenIndex = ZeilenIndex + 1
                TischArtikelListe(index).AngezeigtTemp = True

                ' Searches for children of the row just added; a child is listed only if it is not
                ' yet shown and its quantity is not 0.
                For index3 = 1 To MaxArtikelEintraege
                    If TischArtikelListe(index3).AngezeigtTemp = False And TischArtikelListe(index3).Menge <> 0 And (TischArtikelListe(index).InterneID = TischArtikelListe(index3).InterneSubID) And TischArtikelListe(index).Untertisch = TischArtikelListe(index3).Untertisch Then
                        GesamtsummeTemp += TischArtikelListe(index3).Menge * TischArtikelListe(index3).Preis
                        GesamtMengeTemp = GesamtMengeTemp + TischArtikelListe(index3).Menge
                        If TischArtikelListe(index3).Menge <> TischArtikelListe(index3).MengeSchonGebucht Then
                            Zeilenteil1Temp = "!"
                        Else
                            Zeilenteil1Temp = ""
                        End If
                        ZeilenteilMenge = Strings.Right(" " + TischArtikelListe(index3).Menge.ToString, 2) & " "
                        'Artikelanzahl über 99 abschneiden
                        If TischArtikelListe(index3).Menge > 99 Then

                            ZeilenteilMenge = "## "
                        End If
                        ' Child rows use a 19-character name field instead of 20.
                        Zeilenteil2 = Strings.Left(Zeilenteil1 + Zeilenteil1Temp + TischArtikelListe(index3).Bezeichnung + Space(19), 19) & " "
                        Zeilenteil3 = Strings.Right(Space(6) + FormatNumber(TischArtikelListe(index3).Preis, 2), 6)
                        ListBox_Buchung.Items.Add("   " & ZeilenteilMenge & Zeilenteil2 & Zeilenteil3)
                        BuchungsID(index2) = TischArtikelListe(index3).InterneID
                        index2 += 1
                        TischArtikelListe(index3).ListIndex = ZeilenIndex
                        ZeilenIndex = ZeilenIndex + 1
                        TischArtikelListe(index3).AngezeigtTemp = True
                    End If
                Next
            Else
            End If
        Next


        ' The totals row sums only the rows listed above, parents and children alike.
        ListBox_Buchung.Items.Add("   GESAMTSUMME: " + FormatNumber(GesamtsummeTemp, 2))

        ' GlobalUnterTischGesamtSumme receives the sum of the displayed rows, while
        ' GlobalGesamtSumme holds the whole table.
        GlobalUnterTischGesamtSumme = GesamtsummeTemp
    End Sub

    Private Sub ListBox_Buchung_GotFocus(sender As Object, e As EventArgs) Handles ListBox_Buchung.GotFocus
        ' With more than 10 rows the list is stretched to 1000 pixels and raised above other
        ' controls while it has focus; LostFocus returns it to 292 and sends it back.
        If ListBox_Buchung.Items.Count > 10 Then
            ListBox_Buchung.Height = 1000
            ListBox_Buchung.BringToFront()
        End If
    End Sub

    Private Sub ListBox_Buchung_LostFocus(sender As Object, e As EventArgs) Handles ListBox_Buchung.LostFocus
        ListBox_Buchung.Height = 292
        ListBox_Buchung.SendToBack()
    End Sub

    Private Sub ListBox_Buchung_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ListBox_Buchung.MouseDoubleClick
        ' A double-click is forwarded to the change handler with the list's own sender and event
        ' data.
        btn_modifikation_Click(sender, e)
    End Sub

    Private Sub ListBox_Buchung_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox_Buchung.SelectedIndexChanged
        If ListBox_Buchung.SelectedIndex < 0 Then Exit Sub
        ' The row number is turned into an InterneID through the mapping from
        ' AktualisiereBuchungsListBox. AktiveBuchungsID is set before the Bezeichnung check, so it
        ' stays set even when captions and article fields are left unchanged.
        AktiveBuchungsID = BuchungsID(ListBox_Buchung.SelectedIndex)
        If TischArtikelListe(AktiveBuchungsID).Bezeichnung = "" Then Exit Sub

        AktuelleArtikelnummer = TischArtikelListe(AktiveBuchungsID).Artikelnummer
        AktuelleArtikelbezeichnung = TischArtikelListe(AktiveBuchungsID).Bezeichnung
        btn_Storno.Text = "Storno" & vbCrLf & AktuelleArtikelbezeichnung
        btn_modifikation.Text = "Änderung " & AktuelleArtikelbezeichnung
        ZeigeTitel(AktuelleArtikelbezeichnung)
    End Sub

    ''' <summary>
    ''' Appends one catalog article to the table. HauptArtikelIndex gives the parent for
    ''' InterneSubID; -1 means none, and -2 means none plus a silent mode that stops right after
    ''' storing, without selecting the entry, asking for a price or booking follow-up articles. This
    ''' method does not rebuild ListBox_Buchung itself.
    ''' </summary>
    Sub Bucheartikel(ArtikelIndex As Integer, BuchungsMenge As Double, Optional HauptArtikelIndex As Integer = -1)
        Dim NoPrinterFlag As Boolean = False 'Neu eingefügt!!!
        Dim FehlerFlag As Boolean = False

        ' The -2 marker is turned into -1 so silent entries are stored as top-level entries.
        If HauptArtikelIndex = -2 Then
            NoPrinterFlag = True
            HauptArtikelIndex = -1
        End If

        ' CInt("") would throw, also in the group check of the price level below, so an empty group
        ' is replaced with "1" first. The replacement is written into Artikelliste itself, so the
        ' message appears only once per article.
        If Artikelliste(ArtikelIndex).Artikelgruppe = "" Then
            MsgBox("Artikelgruppe für diesen Artikel nicht definiert!")
            Artikelliste(ArtikelIndex).Artikelgruppe = "1"
        End If

        ' Die folgenden Zeilen definieren den Preis und die Preisebene als Resultat
        If AktuellePreisebene > 0 Then
            'Preisberechnung
            Select Case Preisebenen(AktuellePreisebene).Berechnung
                ' Berechnung 0 to 4 take Preis2 to Preis6 with the matching tax; a price of 0 at
                ' that level counts as missing and sets FehlerFlag, which falls back to Preis1
                ' below.
                Case 0 : If Artikelliste(ArtikelIndex).Preis2 = 0 Then FehlerFlag = True Else TischArtikelListe(MaxArtikelAufTischLoaded + 1).Preis = Artikelliste(ArtikelIndex).Preis2 : TischArtikelListe(MaxArtikelAufTischLoaded + 1).Steuer = Artikelliste(ArtikelIndex).Steuer2
                Case 1 : If Artikelliste(ArtikelIndex).Preis3 = 0 Then FehlerFlag = True Else TischArtikelListe(MaxArtikelAufTischLoaded + 1).Preis = Artikelliste(ArtikelIndex).Preis3 : TischArtikelListe(MaxArtikelAufTischLoaded + 1).Steuer = Artikelliste(ArtikelIndex).Steuer3
                Case 2 : If Artikelliste(ArtikelIndex).Preis4 = 0 Then FehlerFlag = True Else TischArtikelListe(MaxArtikelAufTischLoaded + 1).Preis = Artikelliste(ArtikelIndex).Preis4 : TischArtikelListe(MaxArtikelAufTischLoaded + 1).Steuer = Artikelliste(ArtikelIndex).Steuer4
                Case 3 : If Artikelliste(ArtikelIndex).Preis5 = 0 Then FehlerFlag = True Else TischArtikelListe(MaxArtikelAufTischLoaded + 1).Preis = Artikelliste(ArtikelIndex).Preis5 : TischArtikelListe(MaxArtikelAufTischLoaded + 1).Steuer = Artikelliste(ArtikelIndex).Steuer5
                Case 4 : If Artikelliste(ArtikelIndex).Preis6 = 0 Then FehlerFlag = True Else TischArtikelListe(MaxArtikelAufTischLoaded + 1).Preis = Artikelliste(ArtikelIndex).Preis6 : TischArtikelListe(MaxArtikelAufTischLoaded + 1).Steuer = Artikelliste(ArtikelIndex).Steuer6
                ' Berechnung 5 discounts Preis1 by Prozentabzug percent with Steuer1, e.g. Preis1
                ' 10 and Prozentabzug 20 give 10 / 100 * 80 = 8; a discount of 0 or above 100 sets
                ' FehlerFlag.
                Case 5 : If Preisebenen(AktuellePreisebene).Prozentabzug = 0 Or Preisebenen(AktuellePreisebene).Prozentabzug > 100 Then FehlerFlag = True Else TischArtikelListe(MaxArtikelAufTischLoaded + 1).Preis = (Artikelliste(ArtikelIndex).Preis1 / 100) * (100 - (Preisebenen(AktuellePreisebene).Prozentabzug)) : TischArtikelListe(MaxArtikelAufTischLoaded + 1).Steuer = Artikelliste(ArtikelIndex).Steuer1
            End Select
            'Preisgültigkeit
            Select Case Preisebenen(AktuellePreisebene).Gueltigkeit
                ' Gueltigkeit 1 applies the level only to the group one above the level's
                ' Artikelgruppe, Gueltigkeit 2 to every other group: a level with Artikelgruppe 2
                ' matches articles in group "3". CInt needs the group text to be numeric.
                Case 1 : If Preisebenen(AktuellePreisebene).Artikelgruppe + 1 <> CInt(Artikelliste(ArtikelIndex).Artikelgruppe) Then FehlerFlag = True
                Case 2 : If Preisebenen(AktuellePreisebene).Artikelgruppe + 1 = CInt(Artikelliste(ArtikelIndex).Artikelgruppe) Then FehlerFlag = True
            End Select
            ' On FehlerFlag the normal price, tax and plain name are used, overwriting a level
            ' price set above; otherwise the name gets the level's prefix and suffix, trimmed so
            ' an empty prefix or suffix leaves no outer space.
            If FehlerFlag Then
                TischArtikelListe(MaxArtikelAufTischLoaded + 1).Preis = Artikelliste(ArtikelIndex).Preis1
                TischArtikelListe(MaxArtikelAufTischLoaded + 1).Steuer = Artikelliste(ArtikelIndex).Steuer1
                TischArtikelListe(MaxArtikelAufTischLoaded + 1).Bezeichnung = Artikelliste(ArtikelIndex).Artikelbezeichnung
            Else
                TischArtikelListe(MaxArtikelAufTischLoaded + 1).Bezeichnung = Trim(Preisebenen(AktuellePreisebene).Prefix & " " & Artikelliste(ArtikelIndex).Artikelbezeichnung & " " & Preisebenen(AktuellePreisebene).Suffix)
            End If
        Else
            ' Without an active price level (0 or less) the normal price and tax apply.
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).Preis = Artikelliste(ArtikelIndex).Preis1
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).Steuer = Artikelliste(ArtikelIndex).Steuer1
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).Bezeichnung = Artikelliste(ArtikelIndex).Artikelbezeichnung
        End If

        ' Ab hier den Rest eintragen
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Normalpreis = Artikelliste(ArtikelIndex).Preis1
        ' Every field goes into slot MaxArtikelAufTischLoaded + 1 and InterneID is that slot
        ' number; the counter is raised only after the last field, since every write addresses the
        ' next free slot.
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Artikelnummer = Artikelliste(ArtikelIndex).Artikelnummer
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Menge = BuchungsMenge
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).InterneID = MaxArtikelAufTischLoaded + 1
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).InterneSubID = HauptArtikelIndex
        ' The entry belongs to the sub-table currently selected; any sub-table other than 0 sets
        ' GibtUntertische, which is not cleared here.
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Untertisch = Tischteilungsflag
        If TischArtikelListe(MaxArtikelAufTischLoaded + 1).Untertisch <> 0 Then GibtUntertische = True

        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Zusatztext = Artikelliste(ArtikelIndex).Zusatztext
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Speisenfolge = Artikelliste(ArtikelIndex).Speisenfolge


        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Artikelgruppe = CInt(Artikelliste(ArtikelIndex).Artikelgruppe)
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Drucker1 = Artikelliste(ArtikelIndex).Bondrucker1
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Drucker2 = Artikelliste(ArtikelIndex).Bondrucker2
        MaxArtikelAufTischLoaded += 1
        If NoPrinterFlag = True Then
            'Wird bei Tisch organisieren gemacht!
            Exit Sub
        End If
        ' The new entry becomes the selection, so Storno and Änderung act on it; silent follow-up
        ' bookings leave before this line and keep the main article selected.
        AktiveBuchungsID = MaxArtikelAufTischLoaded

        'hier Variablen Artikelpreis Eingabe
        If Artikelliste(ArtikelIndex).VariablerVerkaufspreis Then
            ' For articles with a variable price a panel covering the whole form is shown with an
            ' empty price box, the normal price and the price just set.
            Panel_Inputbox.Left = 0
            Panel_Inputbox.Top = 0
            Panel_Inputbox.Height = Me.Height
            Panel_Inputbox.Width = Me.Width
            Panel_Inputbox.Visible = True
            TextBox_preis.Enabled = True
            TextBox_preis.Text = ""
            lbl_preiseingeben.Text = "Preis für " & TischArtikelListe(AktiveBuchungsID).Bezeichnung
            lbl_preiseingabe.Text = "Normalpreis: " & FormatNumber(TischArtikelListe(AktiveBuchungsID).Normalpreis, 2) & vbCrLf &
                "aktueller Preis: " & FormatNumber(TischArtikelListe(AktiveBuchungsID).Preis, 2)
            TextBox_preis.Focus()
        End If

        ' Folgeartikel is a comma-separated list of article numbers; each is trimmed and booked
        ' with quantity 1 for every catalog article carrying that number. The -2 marker books them
        ' silently as top-level entries, so their own follow-up articles are not expanded; numbers
        ' without a match are skipped.
        If Not Artikelliste(ArtikelIndex).Folgeartikel = "" Then
            Dim Folgeartikel As String
            Dim ErsterFolgeartikel As String = ""
            Dim FolgeArtikelteile() As String
            Folgeartikel = Artikelliste(ArtikelIndex).Folgeartikel
            FolgeArtikelteile = Folgeartikel.Split(",")
            For index = 0 To FolgeArtikelteile.Length - 1
                Folgeartikel = Trim(FolgeArtikelteile(index))
                For index2 = 1 To MaxArtikelAnzahlLoaded
                    If Folgeartikel = Artikelliste(index2).Artikelnummer Then

                        Bucheartikel(index2, 1, -2)
                    End If
                Next
            Next

        End If
        ' Title and button captions use the catalog name, without any price-level prefix or
        ' suffix.
        ZeigeTitel(Artikelliste(ArtikelIndex).Artikelbezeichnung)

        btn_Storno.Text = "Storno" & vbCrLf & Artikelliste(ArtikelIndex).Artikelbezeichnung
        btn_modifikation.Text = "Änderung " & Artikelliste(ArtikelIndex).Artikelbezeichnung
    End Sub

    ''' <summary>
    ''' Books a child entry under HauptArtikelIndex: InterneSubID points to the parent, the parent's
    ''' Modifyer flag is set, and the list shows the child indented under it. Price and tax always
    ''' come from Preis1 and Steuer1 regardless of price level, and Prefix goes in front of the
    ''' name. Unlike Bucheartikel it does not select the entry, change captions or book follow-up
    ''' articles.
    ''' </summary>
    Sub BucheFolgeArtikel(ArtNr As String, BuchungsMenge As Double, HauptArtikelIndex As Integer, Prefix As String, Optional ByVal Artikelindex As Integer = 0)
        Dim index As Integer

        'Der Artikelindex ist die Muttervariable
        'Der Index dieser Prozedurvariable ist lokal!
        If Artikelindex = 0 Then
            ' Without a given Artikelindex the first catalog article whose number equals ArtNr is
            ' used.
            For index = 1 To MaxArtikelAnzahlLoaded
                If ArtNr = Artikelliste(index).Artikelnummer Then

                    Artikelindex = index
                    Exit For
                End If
            Next
        End If

        TischArtikelListe(HauptArtikelIndex).Modifyer = True
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Preis = Artikelliste(Artikelindex).Preis1
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Steuer = Artikelliste(Artikelindex).Steuer1
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Bezeichnung = Trim(Prefix & " " & Artikelliste(Artikelindex).Artikelbezeichnung)
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Artikelnummer = Artikelliste(Artikelindex).Artikelnummer
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Menge = BuchungsMenge
        ' As in Bucheartikel, InterneID is the slot number, and the counter is raised only after
        ' all fields are written.
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).InterneID = MaxArtikelAufTischLoaded + 1
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).InterneSubID = HauptArtikelIndex
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Untertisch = Tischteilungsflag
        If TischArtikelListe(MaxArtikelAufTischLoaded + 1).Untertisch <> 0 Then GibtUntertische = True

        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Zusatztext = Artikelliste(Artikelindex).Zusatztext
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Speisenfolge = Artikelliste(Artikelindex).Speisenfolge
        ' The same group fallback as in Bucheartikel, placed right before the CInt that needs a
        ' numeric group.
        If Artikelliste(Artikelindex).Artikelgruppe = "" Then
            MsgBox("Artikelgruppe für diesen Artikel nicht definiert!")
            Artikelliste(Artikelindex).Artikelgruppe = "1"
        End If
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Artikelgruppe = CInt(Artikelliste(Artikelindex).Artikelgruppe)

        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Drucker1 = Artikelliste(Artikelindex).Bondrucker1
        TischArtikelListe(MaxArtikelAufTischLoaded + 1).Drucker2 = Artikelliste(Artikelindex).Bondrucker2
        MaxArtikelAufTischLoaded += 1
    End Sub



    ''' <summary>
    ''' Fills the catalog list with all loaded articles in catalog order, so row n shows
    ''' Artikelliste(n + 1). The number is padded and cut to four characters: "12" becomes "12  ",
    ''' followed by a space and the name.
    ''' </summary>
    Sub AktualisiereArtikelListBox()
        ListBox_Artikel.Items.Clear()
        For index = 1 To MaxArtikelAnzahlLoaded
            ListBox_Artikel.Items.Add(Strings.Left(Artikelliste(index).Artikelnummer & "    ", 4) & " " & Artikelliste(index).Artikelbezeichnung)

        Next
    End Sub

    Private Sub ListBox_Artikel_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ListBox_Artikel.MouseDoubleClick
        ' A double-click on the catalog list goes to the same change handler as a double-click on
        ' the booking list.
        btn_modifikation_Click(sender, e)
    End Sub
End Class
