' Handles every press on the booking form's touch key grid. The pressed button is mapped to a key
' record in the shared PDAFlexXTasten array, and the record's type decides what happens: book an
' article, switch the key page, run a named function, or settle the table with a payment type. The
' button's Tag plus an offset for the current page picks the record, so the same 18 buttons serve
' every page. Bookings go through Bucheartikel or BucheFolgeArtikel and are then redrawn by
' AktualisiereBuchungsListBox. Actions that leave the form save the table with SendTable first,
' then close the form and re-enable frm_Tischuebersicht. Shared flags such as
' ZeigeAlsNaechstesArtikelInformation and EinmalNichtNachUnterTischFragen carry a choice from one
' press to the next.
Partial Public Class frm_buchen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler serves btn1 to btn18. Each button's Tag must convert to an Integer, because it
    ''' is read as the button's position on the page.
    ''' </summary>
    Private Sub TouchscreenTaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn18.Click, btn17.Click, btn16.Click, btn15.Click, btn14.Click, btn13.Click, btn12.Click, btn11.Click, btn10.Click, btn9.Click, btn8.Click, btn7.Click, btn6.Click, btn5.Click, btn4.Click, btn3.Click, btn2.Click, btn1.Click
        ' While the barcode panel is visible, a touch key only returns focus to the barcode box
        ' and does nothing else.
        If Panel_Barcode.Visible Then
            textbox_Barcode.Focus()
            Exit Sub
        End If

        Dim prozente As Double = 0
        Dim gewaehltesZimmer As String = ""
        Dim hauptartikeleintrag As Integer = 0
        ' The page offset turns a position into a global key index. For example, Tag 5 on page 3
        ' gives 5 + (3 - 1) * 18 = 41, and on page 1 the Tag is the index itself.
        Dim i As Integer = CType(CType(sender, Control).Tag, Integer) + ((AktuellePDAEbene - 1) * 18)

        ' A key with an empty caption is unassigned, so pressing it does nothing.
        If PDAFlexXTasten(i).Tastenbeschriftung = "" Then Exit Sub
        Select Case PDAFlexXTasten(i).Funktionsart
            Case 0 ' Artikeltaste
                ' The counter grows on every article key press. In demo mode the 12th and 28th
                ' presses permanently disable the pressed key for this run by clearing its article
                ' number and caption.
                DemoTastenZaehler += 1
                If (DemoTastenZaehler = 12 Or DemoTastenZaehler = 28) And Demomodus Then
                    MessageBox.Show("In der Demoversion werden willkürlich Artikeltasten deaktiviert. Dies ist zufällig eine davon!", "Demoversion", MessageBoxButtons.OK, MessageBoxIcon.Stop)

                    PDAFlexXTasten(i).Artikelnummer = ""
                    PDAFlexXTasten(i).Tastenbeschriftung = "DEMO deaktiviert"
                    PDAFlexXTasten(i).Farbe = Color.DarkGray
                    CType(sender, Button).BackColor = Color.DarkGray
                    CType(sender, Button).Text = ("DEMO deaktiviert")
                    ' The counter restarts only after the 28th press, so in demo mode the cycle of
                    ' 12 and 28 repeats.
                    If DemoTastenZaehler = 28 Then DemoTastenZaehler = 0
                End If

                ' An article-less key stops here. This includes a key that was just disabled
                ' above, so the press that disables it books nothing.
                If PDAFlexXTasten(i).Artikelnummer = "" Then Exit Sub

                ' The "Artikelinfo" function key sets this flag. The next article press then only
                ' shows that article's details, books nothing, and clears the flag.
                If ZeigeAlsNaechstesArtikelInformation Then
                    Dim tempartikelnummer As String = PDAFlexXTasten(i).Artikelnummer
                    Dim tempartikelnummerlisteneintrag As Integer = 0
                    ' Linear 1-based search. If no entry matches, the index stays 0 and entry 0 of
                    ' Artikelliste is the one displayed.
                    For zaehler As Integer = 1 To MaxArtikelAnzahlLoaded
                        If Artikelliste(zaehler).Artikelnummer = tempartikelnummer Then
                            tempartikelnummerlisteneintrag = zaehler
                            Exit For
                        End If
                    Next
                    ' The text is built with CR LF pairs: name, blank line, allergen heading and
                    ' text, blank line, extra-info heading and text.
                    Dim sHinweisStr As String = Artikelliste(tempartikelnummerlisteneintrag).Artikelbezeichnung & Chr(13) & Chr(10) & Chr(13) & Chr(10)
                    sHinweisStr = sHinweisStr & "Allergene/Inhaltsstoffe:" & Chr(13) & Chr(10) & Artikelliste(tempartikelnummerlisteneintrag).AllergeneInfo & Chr(13) & Chr(10) & Chr(13) & Chr(10)
                    sHinweisStr = sHinweisStr & "Zusatzinfo:" & Chr(13) & Chr(10) & Artikelliste(tempartikelnummerlisteneintrag).Zusatztext
                    MsgBox(sHinweisStr, MsgBoxStyle.OkOnly, "Artikelinformation")
                    ZeigeTitel("")
                    ZeigeAlsNaechstesArtikelInformation = False
                    Exit Sub
                End If

                ' Only the first entry with the key's article number is booked. If none matches,
                ' nothing is booked and hauptartikeleintrag stays 0, which also skips the
                ' follow-up offer below.
                For zaehler As Integer = 1 To MaxArtikelAnzahlLoaded
                    If Artikelliste(zaehler).Artikelnummer = PDAFlexXTasten(i).Artikelnummer Then

                        ' The last booked article is remembered here, and the "1 Artikel Plus"
                        ' function later rebooks it from AktuelleArtikelnummer.
                        AktuelleArtikelnummer = Artikelliste(zaehler).Artikelnummer
                        AktuelleArtikelbezeichnung = Artikelliste(zaehler).Artikelbezeichnung

                        'Zeige Lagerstand auf Taste
                        If Artikelliste(zaehler).LagerstandAufTaste = True Then
                            Dim aktuellerlagerstand As Double
                            ' Stock is fetched on every press and only the button text is changed.
                            ' The stored caption stays plain, so the suffix never piles up. A
                            ' stock of 0 or less shows "(aus)"; a stock of 3 shows "(noch 3)".
                            aktuellerlagerstand = GetLagerStand(PDAFlexXTasten(i).Artikelnummer)
                            If aktuellerlagerstand <= 0 Then
                                CType(sender, Button).Text = PDAFlexXTasten(i).Tastenbeschriftung & " (aus)"
                            Else
                                CType(sender, Button).Text = PDAFlexXTasten(i).Tastenbeschriftung & " (noch " & aktuellerlagerstand.ToString & ")"
                            End If
                        End If

                        ' A modifier article is attached to the currently selected booking
                        ' AktiveBuchungsID rather than booked on its own. A key quantity of 0 is
                        ' raised to 1 and stored back on the key.
                        If Artikelliste(zaehler).Modifikator = True Then
                            'Modifikator wurde gewählt
                            If PDAFlexXTasten(i).Menge = 0 Then PDAFlexXTasten(i).Menge = 1
                            BucheFolgeArtikel(AktuelleArtikelnummer, PDAFlexXTasten(i).Menge, AktiveBuchungsID, "", zaehler)
                            ' The title shows the selected booking's name together with the
                            ' modifier just added.
                            lbl_Titel.Text = TischArtikelListe(AktiveBuchungsID).Bezeichnung & " - " & AktuelleArtikelbezeichnung
                            AktualisiereBuchungsListBox()
                            hauptartikeleintrag = zaehler
                        Else
                            ' A normal article is booked with the key's configured quantity.
                            Bucheartikel(zaehler, PDAFlexXTasten(i).Menge, -1)
                            AktualisiereBuchungsListBox()
                            hauptartikeleintrag = zaehler
                        End If

                        ' A non-zero Zielebene switches the key page after the booking.
                        If PDAFlexXTasten(i).Zielebene <> 0 Then ZeigeTouchScreenTasten(PDAFlexXTasten(i).Zielebene)
                        Exit For
                    End If
                Next

                ' Follow-up articles are offered only when an article was booked, it has an
                ' optional follow-up list, and it is not itself flagged as follow-up-only.
                If hauptartikeleintrag <> 0 And Artikelliste(hauptartikeleintrag).FolgeartikelOpt <> "" And Artikelliste(hauptartikeleintrag).NurFolgeArtikel = False Then
                    ZeigeFolgeArtikel(AktiveBuchungsID, hauptartikeleintrag)
                End If

            Case 1 ' Navigation
                ' With alternative navigation, each jump pushes its target page onto
                ' NavigationsSeiten.
                If ProgrammSettings.AlternativeNavigation Then
                    NavigationsTiefe += 1
                    NavigationsSeiten(NavigationsTiefe) = PDAFlexXTasten(i).Zielebene
                End If
                ' When the top of the stack is page 1, the stack is rebuilt with 501 empty slots
                ' and reset to the root. For example, pages 1, 4, 7 leave depth 2; a key to page 1
                ' pushes 1 at depth 3, which then resets to depth 0.
                If NavigationsSeiten(NavigationsTiefe) = 1 Then
                    ReDim NavigationsSeiten(500)
                    NavigationsSeiten(0) = 1
                    NavigationsTiefe = 0
                End If
                ' The target page is shown in both navigation modes.
                ZeigeTouchScreenTasten(PDAFlexXTasten(i).Zielebene)


            Case 2 ' Funktion
                Select Case PDAFlexXTasten(i).Funktionsunterart
                    Case "Tisch umsetzen"
                        ' The on-screen keyboard opens before the InputBox so a touch-only device
                        ' can type the target number.
                        ZeigeOnScreenTastatur()
                        Dim AlterTisch As Integer = Tischnummer
                        Dim NeuerTisch As Integer
                        Dim sZieltischEingabe As String
                        sZieltischEingabe = InputBox("Bitte Zieltischnummer eingeben:", "Zieltisch:")
                        ' Cancelling InputBox returns "". Signs, slashes, decimal separators and
                        ' numbers beyond Integer are refused, so CInt only receives a whole number
                        ' other than 0.
                        If Not IsNumeric(sZieltischEingabe) Or sZieltischEingabe = "" Or sZieltischEingabe = "0" Or _
                            InStr(sZieltischEingabe, "-") <> 0 Or InStr(sZieltischEingabe, "/") <> 0 Or InStr(sZieltischEingabe, "-") <> 0 Or InStr(sZieltischEingabe, ".") <> 0 Or _
                            InStr(sZieltischEingabe, ",") <> 0 Or Not Integer.TryParse(sZieltischEingabe, NeuerTisch) Then
                            MsgBox("Zieltischnummer ungültig!", MsgBoxStyle.Critical, "ungültig")
                            Exit Sub
                        End If
                        ' This conversion runs only after the checks above have accepted the text.
                        NeuerTisch = CInt(sZieltischEingabe)
                        Refresh()
                        Cursor.Current = Cursors.WaitCursor
                        Dim sErgebnis As String
                        ' 1. Tischinhalt erstmal sichern
                        sErgebnis = SendTable(Tischnummer)
                        ' If saving fails, the form stays open and the table is left as it was.
                        If sErgebnis <> "" Then
                            MsgBox(GlobalCommError)
                            Cursor.Current = Cursors.Default
                            Exit Sub
                        End If
                        ' Reloading all tables refreshes Tischliste and MaxTischAnzahlLoaded,
                        ' which the checks below rely on. A failure here closes the form, because
                        ' the source table is already saved.
                        sErgebnis = LadeAlleTischeTCP()
                        If sErgebnis <> "" Then
                            MsgBox(GlobalCommError)
                            Cursor.Current = Cursors.Default
                            Close()
                            frm_Tischuebersicht.Enabled = True
                            Exit Sub
                        End If
                        ' 2. Tischumsetzung versuchen
                        If NeuerTisch > MaxTischAnzahlLoaded Then
                            ' The range check comes before Tischliste(NeuerTisch) is read, which
                            ' keeps that index within the loaded table count.
                            MsgBox("Zieltischnummer übersteigt maximal konfigurierte Tischnummer!", MsgBoxStyle.Critical, "Nicht möglich!")
                            Close()
                            frm_Tischuebersicht.Enabled = True
                            Exit Sub
                        End If
                        ' A target equal to the source or already occupied is refused. The form
                        ' closes because the source table was saved in step 1.
                        If NeuerTisch = AlterTisch Or Tischliste(NeuerTisch).belegt = True Then
                            MsgBox("Zieltischnummer bereits belegt oder gleich Quelltischnummer!", MsgBoxStyle.Critical, "Nicht möglich!")
                            Close()
                            frm_Tischuebersicht.Enabled = True
                            Exit Sub
                        End If
                        sErgebnis = TischUmsetzen(AlterTisch, NeuerTisch)
                        ' An error counts whether it comes back in the return value or in
                        ' Empfangsdaten.Fehlermeldung, and both texts are shown together.
                        If sErgebnis <> "" Or Empfangsdaten.Fehlermeldung <> "" Then
                            MsgBox(Trim(GlobalCommError & Chr(13) & Chr(10) & Empfangsdaten.Fehlermeldung), MsgBoxStyle.Critical, "Achtung!")
                            Cursor.Current = Cursors.Default
                        End If

                        ' WarImUmsetzen is set and the form closes even after a reported move
                        ' error.
                        WarImUmsetzen = True
                        Close()
                        frm_Tischuebersicht.Enabled = True

                    Case "Barcodescanner"
                        StarteBarCodeEingabe()

                    Case "Artikelsuche"
                        btn_Artikelliste_Click(sender, e)

                    Case "Allergiker Artikelsuche"
                        Dim zaehler As Integer
                        Cursor.Current = Cursors.WaitCursor
                        ' The allergen panel is laid exactly over the touch key panel.
                        Panel_Allergiker.Left = Panel_Touchtasten.Left
                        Panel_Allergiker.Top = Panel_Touchtasten.Top
                        Panel_Allergiker.Height = Panel_Touchtasten.Height
                        Panel_Allergiker.Width = Panel_Touchtasten.Width

                        ' Both filters are refilled from Allergene 1 to 20, skipping empty entries
                        ' and "keine". The leading "--" stands for no selection.
                        ComboBox_Allergiker1.Items.Clear()
                        ComboBox_Allergiker2.Items.Clear()
                        ComboBox_Allergiker1.Items.Add("--")
                        ComboBox_Allergiker2.Items.Add("--")
                        For zaehler = 1 To 20
                            If Allergene(zaehler) <> "" And Allergene(zaehler) <> "keine" Then
                                ComboBox_Allergiker1.Items.Add(Allergene(zaehler))
                                ComboBox_Allergiker2.Items.Add(Allergene(zaehler))
                            End If
                        Next zaehler
                        ComboBox_Allergiker1.Text = "--"
                        ComboBox_Allergiker2.Text = "--"

                        ' The article list is drawn with both filters at "--" before the panel
                        ' becomes visible.
                        ZeigeAllergikerArtikel()
                        Panel_Allergiker.Visible = True
                        Cursor.Current = Cursors.Default

                    Case "Sitzplätze zusammenführen"

                        ' Setting Untertisch to 0 on every entry up to MaxArtikelAufTischEver
                        ' merges all seats into one table, and the seat selection is cleared.
                        For zaehler As Integer = 1 To MaxArtikelAufTischEver
                            TischArtikelListe(zaehler).Untertisch = 0
                            Tischteilungsflag = 0
                        Next
                        AktualisiereBuchungsListBox()

                    ' These four captions all save the table and close the form. If saving fails,
                    ' the form stays open so the bookings remain on screen.
                    Case "Fertig", "Artikel verbuchen", "Nächste Buchung", "Tischwechsel"
                        Me.Refresh()
                        Cursor.Current = Cursors.WaitCursor
                        Dim sErgebnis As String = SendTable(Tischnummer)
                        If sErgebnis <> "" Then
                            MsgBox(GlobalCommError)
                            Cursor.Current = Cursors.Default
                            Exit Sub
                        End If
                        Close()
                        frm_Tischuebersicht.Enabled = True

                    Case "Abbrechen"
                        Me.Refresh()
                        Cursor.Current = Cursors.WaitCursor
                        ' Cancel saves no bookings here. It only calls SperreTisch for this table
                        ' with "0", and a failure keeps the form open.
                        Dim sErgebnis As String = SperreTisch(Tischnummer, "0")
                        If sErgebnis <> "" Then
                            MsgBox(GlobalCommError)
                            Cursor.Current = Cursors.Default
                            Exit Sub
                        End If
                        Close()
                        frm_Tischuebersicht.Enabled = True

                    Case "Tisch Splitten"
                        Dim einTischoderMehrBelegt As Boolean = False
                        ' Splitting opens only if one of the loaded booking entries has a
                        ' quantity other than 0.
                        For zaehler As Integer = 1 To MaxArtikelAufTischLoaded
                            If TischArtikelListe(zaehler).Menge <> 0 Then
                                einTischoderMehrBelegt = True
                                Exit For
                            End If
                        Next
                        If einTischoderMehrBelegt Then
                            ' With no loaded entry of non-zero quantity, the key does nothing.
                            ShowTischSplitt()
                        End If

                    Case "Ferndisplay Abruf"
                        ShowFerndisplayAbruf()


                    Case "Artikelinfo"
                        ' This only arms the flag; the next article key press shows that article's
                        ' information instead of booking it.
                        ZeigeAlsNaechstesArtikelInformation = True

                    Case "FleXX Taste"
                        ' Leaving list view shows the touch panel again, starting on page 1.
                        Listenansicht = False

                        Panel_Touchtasten.Visible = True
                        ZeigeTouchScreenTasten(1)

                    Case "Stornieren"
                        btn_Storno_Click(sender, e)

                    Case "Modifikation"
                        btn_modifikation_Click(sender, e)

                    Case "Zimmerinfo"

                        ' GetRooms returns "1" when a hotel link is available, as the message in
                        ' the other branch reflects.
                        If GetRooms() = "1" Then
                            ' The room number is cleared before the dialog, so an empty value
                            ' afterwards means no room was chosen.
                            ZimmerNummerEingabe = ""
                            frm_ZimmerAuswahl.ShowDialog()
                        Else
                            MsgBox("Sie haben keine Hotelsoftware mit TorleVia FlexX verbunden!")
                        End If

                    Case "Gerätestatus"
                        Dim sInfoStr As String = ""
                        sInfoStr = sInfoStr & "Device ID: " & ProgrammSettings.GeraeteID & Chr(13) & Chr(10)
                        sInfoStr = sInfoStr & "Server: " & ProgrammSettings.Serveradresse & Chr(13) & Chr(10)
                        sInfoStr = sInfoStr & "TCP Port: " & ProgrammSettings.Portnummer.ToString & Chr(13) & Chr(10)
                        sInfoStr = sInfoStr & "Benutzer: " & PDABediener.Name & Chr(13) & Chr(10)
                        sInfoStr = sInfoStr & "Tisch: " & Tischnummer.ToString & " " & Tischliste(Tischnummer).Name & Chr(13) & Chr(10)
                        sInfoStr = sInfoStr & "Preisebene: " & Preisebenen(AktuellePreisebene).Bezeichnung & Chr(13) & Chr(10)
                        ' A HappyHourPreisEbene of 0 means no happy hour is active; otherwise its
                        ' price level name is shown.
                        If HappyHourPreisEbene = 0 Then
                            sInfoStr = sInfoStr & "Happy-Hour: nein" & Chr(13) & Chr(10)
                        Else
                            sInfoStr = sInfoStr & "Happy-Hour: ja (" & Preisebenen(HappyHourPreisEbene).Bezeichnung & ")" & Chr(13) & Chr(10)
                        End If
                        MessageBox.Show(sInfoStr, "Gerätestatus", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)

                    Case "Bildschirmtastatur"
                        ZeigeOnScreenTastatur()
                    Case "1 Artikel Plus"
                        ' Nochmal den letzten Artikel buchen
                        If AktuelleArtikelnummer = "" Then
                            ' Nix buchen!
                        Else
                            ' Rebooks the last article using this function key's own quantity, not
                            ' the quantity of the key that first booked it.
                            For zaehler As Integer = 1 To MaxArtikelAnzahlLoaded
                                If Artikelliste(zaehler).Artikelnummer = AktuelleArtikelnummer Then
                                    Bucheartikel(zaehler, PDAFlexXTasten(i).Menge, -1)
                                    AktualisiereBuchungsListBox()
                                    Exit For
                                End If
                            Next
                        End If

                    Case "Sitzplatz"
                        ZeigeSitzPlatzAuswahl(False)
                    Case "Normalpreis"
                        ' Price level 0 is the normal price.
                        AktuellePreisebene = 0
                        ZeigeTitel("Normalpreis")
                    Case "Preis ändern"
                        If AktiveBuchungsID <> 0 Then
                            ZeigePreisAenderung()
                        Else
                            MsgBox("Kein Artikel für Preisänderung gewählt")
                        End If
                    Case Else
                        ' Other subtypes starting with "P" carry the price level in characters 2
                        ' to 4. For example, "P012" gives Mid "012", which becomes 12. CInt raises
                        ' an exception if those characters are not numeric.
                        If Strings.Left(PDAFlexXTasten(i).Funktionsunterart, 1) = "P" Then
                            Dim NeuePEbene As Integer = CInt(Mid(PDAFlexXTasten(i).Funktionsunterart, 2, 3))
                            ' The level is applied only if PreisebenenBerechtigt allows it for the
                            ' current user.
                            Dim pebenberechtigt As Boolean = PreisebenenBerechtigt(NeuePEbene)
                            If pebenberechtigt Then
                                AktuellePreisebene = NeuePEbene
                                ZeigeTitel(Preisebenen(AktuellePreisebene).Bezeichnung)
                            Else
                                MsgBox("Sie haben keine Berechtigung diese Preisebene aufzurufen!")
                            End If
                        End If
                End Select
            Case 3 ' Zahlung

                ' In demo mode the counter cycles 1, 2, 0. The second of every three payment
                ' presses disables the form for 10 seconds and bills nothing.
                If Demomodus Then ' Für die Demoversion den 2. von 3 Rechnungsabschlüssen sperren
                    DemoModusRechnungszaehler += 1
                    If DemoModusRechnungszaehler = 3 Then
                        DemoModusRechnungszaehler = 0
                    End If
                    If DemoModusRechnungszaehler = 2 Then
                        Me.Enabled = False
                        MessageBox.Show("In der Demoversion funktioniert nicht jeder Rechnungsabschluss." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Nach 10 Sekunden Wartezeit können Sie die Zahlart wiederholen!", "Demoversion", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        warte(10)
                        Me.Enabled = True
                        Exit Sub
                    End If

                End If

                Select Case PDAFlexXTasten(i).Funktionsunterart
                    Case "Z001 Infobeleg"
                        Cursor.Current = Cursors.WaitCursor
                        ' selSubTisch starts as the current seat; -1 means the whole table.
                        Dim selSubTisch As Integer = Tischteilungsflag
                        ' The question is asked only when seats exist, the one-time skip is not
                        ' set, and not all seats are being shown.
                        If GibtUntertische And EinmalNichtNachUnterTischFragen = 0 And AlleUnterTischeZeigen = False Then
                            Dim FrageInfobelegnummer As Object
                            FrageInfobelegnummer = MessageBox.Show("Soll nur für den gewählten Platz " & Tischteilungsflag.ToString & " ein Infobeleg gedruckt werden?" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Platzsumme: " & GlobalUnterTischGesamtSumme.ToString & " (Ja)" & Chr(13) & Chr(10) & "Gesamtsumme: " & GlobalGesamtSumme.ToString & " (Nein)", "Infobeleg für ?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                            ' MessageBox.Show returns a DialogResult, whose ToString is "No" for
                            ' the No button.
                            If FrageInfobelegnummer.ToString = "No" Then
                                selSubTisch = -1
                            Else

                            End If
                        Else
                            ' A set one-time skip is consumed here, so it suppresses the question
                            ' only once.
                            EinmalNichtNachUnterTischFragen = 0 ' Nur einmal ignorieren
                            selSubTisch = Tischteilungsflag ' Wenn die Frage übersprungen wurde soll er bei Teiltisch bleiben. 
                        End If

                        Dim Ergebnis As String
                        ' The table is saved before printing so the receipt reflects the current
                        ' bookings. If saving fails, nothing is printed and the form stays open.
                        Ergebnis = SendTable(Tischnummer)
                        If Ergebnis <> "" Then
                            MsgBox("Sendtable: " & GlobalCommError & Chr(13) & Chr(10) & Ergebnis)
                            Cursor.Current = Cursors.Default
                            Exit Sub
                        End If
                        ' A print failure is reported, but the form still closes.
                        Ergebnis = Infobelegdruck(Tischnummer, True, selSubTisch)

                        If Ergebnis <> "" Then MsgBox("Infobelegdruck: " & GlobalCommError & Chr(13) & Chr(10) & Ergebnis)
                        Cursor.Current = Cursors.Default
                        Close()
                        frm_Tischuebersicht.Enabled = True
                        Exit Sub

                    Case Else ' Alle anderen als Zahlart und Standard-Abrechnungstaste interpretieren

                        ' Payment subtypes carry a three-character ID in characters 2 to 4 and a
                        ' name after character 5. For example, "Z002 Karte" gives ID "002", which
                        ' becomes 2, and the name "Karte".
                        Dim ZahlungsartID As String = Mid(PDAFlexXTasten(i).Funktionsunterart, 2, 3)
                        Dim ZahlungsartBezeichnung As String = Strings.Right(PDAFlexXTasten(i).Funktionsunterart, PDAFlexXTasten(i).Funktionsunterart.Length - 5)
                        Dim ZahlungsartIDInt As Integer = CType(ZahlungsartID, Integer)
                        Dim selSubTisch As Integer = Tischteilungsflag

                        ' Unlike the info receipt, billing always asks when seats exist and
                        ' ignores the one-time skip.
                        If GibtUntertische Then ' Bei Tischsplittung nach Platz fragen
                            Dim FrageInfobelegnummer As Object
                            FrageInfobelegnummer = MessageBox.Show("Soll nur der gewählte Platz " & Tischteilungsflag.ToString & " abgerechnet werden?" & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Platzsumme: " & GlobalUnterTischGesamtSumme.ToString & " (Yes)" & Chr(13) & Chr(10) & "Gesamtsumme: " & GlobalGesamtSumme.ToString & " (No)", ZahlungsartBezeichnung & " für?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                            If FrageInfobelegnummer.ToString = "No" Then
                                selSubTisch = -1
                            Else

                            End If
                        End If

                        ' If GetRooms does not return "1", no room is asked for and billing
                        ' continues with an empty room number.
                        If Zahlungsarten(ZahlungsartIDInt).aufZimmer Then
                            ' Zimmernummer abfragen
                            Dim ZimmerErgebnis As String
                            ZimmerErgebnis = GetRooms()
                            If ZimmerErgebnis = "1" Then
                                ZimmerNummerEingabe = ""
                                frm_ZimmerAuswahl.ShowDialog()
                                ' Cancelling the room selection saves the table and ends without billing.
                                If ZimmerNummerEingabe = "" Then
                                    MsgBox("Ohne Zimmerauswahl ist keine Abrechnung auf diese Zahlungsart möglich. Tisch wird nur gespeichert, jedoch nicht abgeschlossen!")
                                    ZimmerErgebnis = SendTable(Tischnummer)
                                    If ZimmerErgebnis <> "" Then MsgBox(ZimmerErgebnis)
                                    Cursor.Current = Cursors.Default
                                    Close()
                                    frm_Tischuebersicht.Enabled = True
                                    Exit Sub
                                Else
                                    gewaehltesZimmer = ZimmerNummerEingabe
                                End If
                            End If
                        End If

                        If Zahlungsarten(ZahlungsartIDInt).variableProzente Then
                            ' Prozentsatz abfragen
                            NummernEingabe_Titel = "Prozente"
                            ' The number dialog's title and button captions are set through shared
                            ' fields before it opens.
                            NummernEingabe_AbbruchButton = "keine"
                            NummernEingabe_OKButton = "Prozentabzug verbuchen"
                            frm_Nummerneingabe.ShowDialog()
                            ' Percentages from 0 to 100 inclusive are accepted. Any other input
                            ' saves the table and closes the form without billing.
                            If IsNumeric(NummernEingabe_RueckgabeString) Then
                                ' The input is converted with CDbl after the IsNumeric check, so
                                ' it is read in the current culture.
                                prozente = CDbl(NummernEingabe_RueckgabeString)
                                If prozente < 0 Or prozente > 100 Then
                                    prozente = 0
                                    MsgBox("Prozentabzüge nur über 0% und bis 100% möglich. Tisch wird nur gespeichert, jedoch nicht abgerechnet!")
                                    Dim SendeErgebnis As String = SendTable(Tischnummer)
                                    If SendeErgebnis <> "" Then MsgBox(SendeErgebnis)
                                    Cursor.Current = Cursors.Default
                                    Close()
                                    frm_Tischuebersicht.Enabled = True
                                    Exit Sub
                                End If
                            Else
                                prozente = 0
                                MsgBox("Ohne Prozenteingabe keine Abrechnung auf diese Zahlungsart möglich. Tisch wird nur gespeichert, jedoch nicht abgerechnet!")
                                Dim SperrErgebnis As String
                                SperrErgebnis = SendTable(Tischnummer)
                                If SperrErgebnis <> "" Then MsgBox(SperrErgebnis)
                                Cursor.Current = Cursors.Default
                                Close()
                                frm_Tischuebersicht.Enabled = True
                                Exit Sub
                            End If
                        End If

                        Dim evKartenstring As String = ""
                        ' Customer card payment is refused before anything is saved. The booking
                        ' form stays open while the table overview is re-enabled.
                        If Zahlungsarten(ZahlungsartIDInt).Zahlungsterminal = "Kundenkarte" Then
                            MessageBox.Show("Kundenkartenzahlung ist nur auf der Kasse möglich!", "Kundenkarte", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                            frm_Tischuebersicht.Enabled = True
                            Exit Sub
                        End If
                        ' Makroauswahl: Rechnungslegung 
                        Cursor.Current = Cursors.WaitCursor
                        Dim Ergebnis As String
                        ' The save comes before billing. If it fails, billing is skipped and the
                        ' form stays open.
                        Ergebnis = SendTable(Tischnummer)
                        If Ergebnis <> "" Then
                            MsgBox("Sendtable: " & GlobalCommError & Chr(13) & Chr(10) & Ergebnis)
                            Cursor.Current = Cursors.Default
                            Exit Sub
                        End If
                        ' The payment ID is passed as its three-character text, together with the
                        ' seat choice, the room, and the percentage (0 when none was asked).
                        Ergebnis = Tischabrechnung(Tischnummer, ZahlungsartID, selSubTisch, evKartenstring, gewaehltesZimmer, prozente)
                        If Ergebnis <> "" Then
                            MsgBox(GlobalCommError & Chr(13) & Chr(10) & Ergebnis)
                        End If

                        ' The total is cleared and the form closes even when billing reported an
                        ' error.
                        GlobalGesamtSumme = 0
                        Cursor.Current = Cursors.Default
                        Close()
                        frm_Tischuebersicht.Enabled = True
                        ' When the one-time skip flag is -1, this table number is kept in
                        ' TischSplittWiedereinstieg.
                        If EinmalNichtNachUnterTischFragen = -1 Then TischSplittWiedereinstieg = Tischnummer
                        Exit Sub
                End Select
        End Select
        ' Only presses that end without Exit Sub reach this reset: article bookings, navigation,
        ' and most functions. A one-time skip set by such a press is cleared here before any
        ' payment can use it.
        EinmalNichtNachUnterTischFragen = 0
    End Sub

End Class
