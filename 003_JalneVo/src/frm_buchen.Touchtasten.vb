' Handles taps on the 18 touch buttons of the booking form. Each tap combines the button's Tag
' with the current page AktuellePDAEbene to find an entry in PDAFlexXTasten. That entry's
' Funktionsart selects one of four paths: 0 books an article, 1 switches the key page, 2 runs a
' function named by Funktionsunterart, and 3 settles the table with a payment type. Booking paths
' update the shared article and booking lists and refresh the booking list box. Function and
' settlement paths usually send the table through SendTable before closing the form and
' re-enabling frm_Tischuebersicht. Shared flags such as ZeigeAlsNaechstesArtikelInformation and
' EinmalNichtNachUnterTischFragen carry state from one tap to the next.
Partial Public Class frm_buchen
    Inherits System.Windows.Forms.Form


    ' ---------------------------------------------------------------------------------------------
    ' Touchscreen Tasten
    ' ---------------------------------------------------------------------------------------------
    Private Sub TouchscreenTaste_Click(sender As Object, e As EventArgs) Handles _
        btn1.Click, btn2.Click, btn3.Click, btn4.Click, btn5.Click, btn6.Click, btn7.Click, btn8.Click, btn9.Click, btn10.Click, btn11.Click, btn12.Click, btn13.Click, btn14.Click, btn15.Click, btn16.Click, btn17.Click, btn18.Click
        ' Holds the percentage deduction entered for a variable-percent payment type and is passed
        ' to Tischabrechnung; for every other payment type it stays 0.
        Dim AnzahlOrOption As Double = 0
        ' Nothing in this handler assigns Kommentar, so Tischabrechnung always receives an empty
        ' comment from here.
        Dim Kommentar As String = ""
        ' Holds the Artikelliste index of the article booked by this tap. If it stays 0, no
        ' article matched and the follow-up article check is skipped.
        Dim BuchungsSatz As Integer = 0
        Dim pdaTestenIndex As Integer


        btn_focus.Focus()
        ' While the barcode panel is open, focus goes back to its text box and the tap is ignored,
        ' so scanned input keeps arriving there.
        If Panel_Barcode.Visible = True Then textbox_Barcode.Focus() : Exit Sub

        ' Each page holds 18 key slots in PDAFlexXTasten, so the button's numeric Tag is offset by
        ' 18 for every page above the first. For example, Tag 5 on page 3 gives 5 + (3 - 1) * 18 =
        ' 41.
        pdaTestenIndex = CInt(CType(sender, Control).Tag) + ((AktuellePDAEbene - 1) * 18)
        ' A slot with an empty caption is treated as unused, and tapping it does nothing.
        If PDAFlexXTasten(pdaTestenIndex).Tastenbeschriftung = "" Then Exit Sub

        '--------------------------------------------------------------------
        ' Artikeltasten 
        '--------------------------------------------------------------------
        Select Case CInt(PDAFlexXTasten(pdaTestenIndex).Funktionsart)

            Case 0
                ' The counter counts article taps. In demo mode the 12th and 28th taps clear the
                ' key's article number and grey it out, so that key stays dead from then on. The
                ' counter resets at 28, so the pattern repeats every 28 taps.
                DemoTastenZaehler += 1
                If (DemoTastenZaehler = 12 Or DemoTastenZaehler = 28) And Demomodus = True Then
                    MessageBox.Show("In der Demoversion werden willkürlich Artikeltasten deaktiviert. Dies ist zufällig eine davon!", "Demoversion", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    PDAFlexXTasten(pdaTestenIndex).Artikelnummer = ""
                    PDAFlexXTasten(pdaTestenIndex).Tastenbeschriftung = "DEMO deaktiviert"
                    PDAFlexXTasten(pdaTestenIndex).Farbe = Color.DarkGray
                    CType(sender, Control).BackColor = Color.DarkGray
                    CType(sender, Control).Text = "DEMO deaktiviert"
                    If DemoTastenZaehler = 28 Then DemoTastenZaehler = 0
                End If
                ' Exits both for keys just disabled by demo mode and for article keys that were
                ' configured without an article number.
                If PDAFlexXTasten(pdaTestenIndex).Artikelnummer = "" Then Exit Sub

                '--------------------------------------------------------------------
                ' Ausgabe Artikelinfo? (falls aktiviert)
                '--------------------------------------------------------------------
                If ZeigeAlsNaechstesArtikelInformation = True Then
                    ' The preceding "Artikelinfo" function only set the flag, so this article tap
                    ' shows the article's name, allergens and extra text instead of booking it.
                    ' The flag is then cleared, so the next tap books normally.
                    Dim Artikelnummer As String
                    Dim ArtikelInfoText As String
                    Dim ArtikelListenIndex As Integer = 0
                    Artikelnummer = PDAFlexXTasten(pdaTestenIndex).Artikelnummer
                    ' Uses a linear 1-based search of the loaded articles and stops at the first
                    ' matching article number.
                    For i As Integer = 1 To MaxArtikelAnzahlLoaded
                        If Artikelliste(i).Artikelnummer = Artikelnummer Then
                            ArtikelListenIndex = i
                            Exit For
                        End If
                    Next


                    ' The message lists the name, then the allergen block, then the extra text,
                    ' with each block separated by an empty line.
                    ArtikelInfoText = Artikelliste(ArtikelListenIndex).Artikelbezeichnung & vbNewLine & vbNewLine
                    ArtikelInfoText += "Allergene/Inhaltsstoffe:" & vbNewLine & Artikelliste(ArtikelListenIndex).AllergeneInfo & vbNewLine & vbNewLine
                    ArtikelInfoText += "Zusatzinfo:" & vbNewLine & Artikelliste(ArtikelListenIndex).Zusatztext

                    MsgBox(ArtikelInfoText, MsgBoxStyle.OkOnly, "Artikelinformation")
                    ZeigeTitel("")
                    ZeigeAlsNaechstesArtikelInformation = False
                    Exit Sub
                End If

                ' Only the first Artikelliste entry with the key's article number is booked; Exit
                ' For ends the search, so later duplicates are never reached.
                For i As Integer = 1 To MaxArtikelAnzahlLoaded
                    If Artikelliste(i).Artikelnummer = PDAFlexXTasten(pdaTestenIndex).Artikelnummer Then
                        ' The article is remembered here so that the "1 Artikel Plus" function can
                        ' book it again later.
                        AktuelleArtikelnummer = Artikelliste(i).Artikelnummer
                        AktuelleArtikelbezeichnung = Artikelliste(i).Artikelbezeichnung

                        'Lagerstand?
                        If Artikelliste(i).LagerstandAufTaste = True Then
                            ' The caption is rebuilt from the stored key text each time, so the
                            ' stock suffix is replaced rather than appended. For example, "Cola"
                            ' with a stock of 3 shows "Cola (noch 3)", and a stock of 0 or below
                            ' shows "Cola (aus)". The article is still booked when it is out of
                            ' stock.
                            Dim RestBestand As Double = GetLagerStand(PDAFlexXTasten(pdaTestenIndex).Artikelnummer)
                            If RestBestand <= 0 Then
                                CType(sender, Control).Text = PDAFlexXTasten(pdaTestenIndex).Tastenbeschriftung & " (aus)"
                            Else
                                CType(sender, Control).Text = PDAFlexXTasten(pdaTestenIndex).Tastenbeschriftung & " (noch " & RestBestand.ToString & ")"
                            End If
                        End If


                        ' A modifier is booked as a follow-up of the active booking
                        ' AktiveBuchungsID instead of as its own line. A key quantity of 0 is
                        ' saved back into the key as 1. The title then shows the active booking's
                        ' name followed by the modifier.
                        If Artikelliste(i).Modifikator = True Then
                            'Modifikator
                            If PDAFlexXTasten(pdaTestenIndex).Menge = 0 Then PDAFlexXTasten(pdaTestenIndex).Menge = 1
                            BucheFolgeArtikel(AktuelleArtikelnummer, PDAFlexXTasten(pdaTestenIndex).Menge, AktiveBuchungsID, "", i)
                            lbl_Titel.Text = TischArtikelListe(AktiveBuchungsID).Bezeichnung & " - " & AktuelleArtikelbezeichnung
                            AktualisiereBuchungsListBox()
                            ' BuchungsSatz is set in both branches, so the follow-up check below
                            ' sees any article that was booked.
                            BuchungsSatz = i
                        Else
                            'Standard
                            Bucheartikel(i, PDAFlexXTasten(pdaTestenIndex).Menge, -1)
                            AktualisiereBuchungsListBox()
                            BuchungsSatz = i
                        End If


                        'Zielebene?
                        If PDAFlexXTasten(pdaTestenIndex).Zielebene <> 0 Then
                            ' A non-zero Zielebene makes the key jump to that page after booking;
                            ' with 0 the current page stays.
                            ZeigeTouchScreenTasten(PDAFlexXTasten(pdaTestenIndex).Zielebene)
                        End If
                        Exit For
                    End If
                Next


                'Hat der Artikel Folgeartikel? (Und ist kein Modifikator)
                If BuchungsSatz <> 0 And Artikelliste(BuchungsSatz).FolgeartikelOpt <> "" And Not Artikelliste(BuchungsSatz).NurFolgeArtikel Then
                    ' Follow-up choices are offered only when an article was booked, it has
                    ' follow-up options, and it is not itself marked NurFolgeArtikel.
                    ZeigeFolgeArtikel(AktiveBuchungsID, BuchungsSatz)
                End If


            ' With alternative navigation, each page change pushes its target page onto the
            ' NavigationsSeiten stack at NavigationsTiefe.
            Case 1
                '--------------------------------------------------------------------
                ' Seitenwechsel
                '--------------------------------------------------------------------
                ' Merken der Navigation
                If ProgrammSettings.AlternativeNavigation = True Then
                    NavigationsTiefe += 1
                    NavigationsSeiten(NavigationsTiefe) = PDAFlexXTasten(pdaTestenIndex).Zielebene
                End If

                ' Ergibt aktueller Seitenwechsel einen Seitensprung?
                If NavigationsSeiten(NavigationsTiefe) = 1 Then
                    ' If the top of the stack is page 1, ReDim without Preserve empties the
                    ' history and restarts it with only page 1 at depth 0. For example, stack
                    ' [1,4,7] at depth 2 followed by a jump to page 1 first pushes 1 at depth 3,
                    ' and is then reset to [1] at depth 0.
                    ReDim NavigationsSeiten(500)
                    NavigationsSeiten(0) = 1
                    NavigationsTiefe = 0
                End If
                ZeigeTouchScreenTasten(PDAFlexXTasten(pdaTestenIndex).Zielebene)


                '--------------------------------------------------------------------
                ' FleXX-Touchtasten Funktionen
                '--------------------------------------------------------------------
            Case 2
                ' Dispatches on the configured subtype text, so the key's Funktionsunterart must
                ' equal one of these strings exactly. Any other text falls through to the
                ' price-level check in Case Else.
                Dim command As String = PDAFlexXTasten(pdaTestenIndex).Funktionsunterart
                Select Case command
                    Case "Tisch umsetzen"
                        '--------------------------------------------------------------------
                        ' Tisch umsetzen
                        '--------------------------------------------------------------------
                        Dim Quelltisch As Integer
                        Dim Zieltisch As Integer
                        Dim ZieltischString As String
                        Dim Sendfehler As String

                        ' Bildschirmtastatur
                        System.Diagnostics.Process.Start("osk.exe")
                        ' The source is the table currently open. The on-screen keyboard is
                        ' started just before the input box so a number can be typed on the
                        ' touchscreen.
                        Quelltisch = Tischnummer
                        ZieltischString = InputBox("Bitte Zieltischnummer eingeben:", "Zieltisch:")
                        ' Only plain whole numbers above zero get through. For example, "12"
                        ' passes, while "0", "-3", "1.5", "1,5", "1/2" and an empty entry are
                        ' rejected.
                        If Not IsNumeric(ZieltischString) Or ZieltischString = "" Or ZieltischString = "0" Or InStr(ZieltischString, "-") <> 0 Or InStr(ZieltischString, "/") <> 0 Or InStr(ZieltischString, "-") <> 0 Or InStr(ZieltischString, ".") <> 0 Or InStr(ZieltischString, ",") <> 0 Then
                            MsgBox("Zieltischnummer ungültig!", MsgBoxStyle.Critical Or vbOKOnly, "ungültig")
                            Exit Sub
                        Else
                            Zieltisch = CInt(ZieltischString)
                            Refresh()
                            Cursor.Current = Cursors.WaitCursor

                            'Sende aktuellen Tisch
                            Sendfehler = SendTable(Tischnummer)

                            ' The current table is sent before the move so its bookings are
                            ' stored. If sending fails, the form stays open and nothing is moved.
                            If Sendfehler <> "" Then
                                MsgBox(GlobalCommError)
                                Cursor.Current = Cursors.Default
                                Exit Sub
                            End If

                            '*****************************************************************************
                            ' Tischinfos neu laden, um auch aktuell angelegte TCP Tische zu erwischen
                            '*****************************************************************************
                            Sendfehler = LadeAlleTischeTCP()
                            ' The table list is reloaded before the target is checked. If the
                            ' reload fails, the form is closed and the table overview is enabled
                            ' again.
                            If Sendfehler <> "" Then
                                MsgBox(GlobalCommError)
                                Cursor.Current = Cursors.Default
                                Me.Close()
                                frm_Tischuebersicht.Enabled = True
                                Exit Sub
                            End If

                            ' The range check uses MaxTischAnzahlLoaded from the reload, which is
                            ' why the reload must come first.
                            If Zieltisch > MaxTischAnzahlLoaded Then
                                MsgBox("Zieltischnummer übersteigt maximal konfigurierte Tischnummer!", MsgBoxStyle.Critical Or vbOKOnly, "Nicht möglich!")
                                Me.Close()
                                frm_Tischuebersicht.Enabled = True
                                Exit Sub
                            End If

                            ' The target must differ from the source and must not already be
                            ' occupied according to the reloaded Tischliste.
                            If Zieltisch = Quelltisch Or Tischliste(Zieltisch).belegt = True Then
                                MsgBox("Zieltischnummer bereits belegt oder gleich Quelltischnummer!", MsgBoxStyle.Critical Or vbOKOnly, "Nicht möglich!")
                                Me.Close()
                                frm_Tischuebersicht.Enabled = True
                                Exit Sub
                            End If

                            ' Both the call result and the server's Empfangsdaten.Fehlermeldung
                            ' are checked. An error is only shown; the form closes either way.
                            Sendfehler = TischUmsetzen(Quelltisch, Zieltisch)
                            If Sendfehler <> "" Or Empfangsdaten.Fehlermeldung <> "" Then
                                MsgBox(Trim(GlobalCommError & vbNewLine & Empfangsdaten.Fehlermeldung), MsgBoxStyle.Critical, "Achtung!")
                                Cursor.Current = Cursors.Default
                            End If

                            ' WarImUmsetzen is set whether or not the move reported an error.
                            WarImUmsetzen = True

                            Me.Close()
                            frm_Tischuebersicht.Enabled = True
                        End If


                    Case "Barcodescanner"
                        ' Switching to barcode entry makes later taps go to the barcode text box,
                        ' through the check at the top of this handler.
                        StarteBarCodeEingabe()

                    Case "Artikelsuche"
                        btn_Artikelliste_Click(sender, e)


                    Case "Allergiker Artikelsuche"
                        ' The allergen panel is laid over the touch key panel at a fixed 720 by
                        ' 774 size. Both filter boxes start with "--", followed by the allergen
                        ' names 1 to 20, skipping empty entries and "keine".
                        Cursor.Current = Cursors.WaitCursor
                        Panel_Allergiker.Left = Panel_Touchtasten.Left
                        Panel_Allergiker.Top = Panel_Touchtasten.Top
                        Panel_Allergiker.Height = 774
                        Panel_Allergiker.Width = 720
                        ComboBox_Allergiker1.Items.Clear()
                        ComboBox_Allergiker2.Items.Clear()
                        ComboBox_Allergiker1.Items.Add("--")
                        ComboBox_Allergiker2.Items.Add("--")
                        For i As Integer = 1 To 20
                            If Allergene(i) <> "" And Allergene(i) <> "keine" Then
                                ComboBox_Allergiker1.Items.Add(Allergene(i))
                                ComboBox_Allergiker2.Items.Add(Allergene(i))
                            End If
                        Next
                        ComboBox_Allergiker1.Text = "--"
                        ComboBox_Allergiker2.Text = "--"
                        ' The article list is shown once with both filters set to "--" before the
                        ' panel becomes visible.
                        ZeigeAllergikerArtikel()
                        Panel_Allergiker.Visible = True
                        Cursor.Current = Cursors.Default

                    Case "Sitzplätze zusammenführen"
                        '*********************************************************************************
                        ' Zusammenführen Sitzplatzebenen
                        '*********************************************************************************
                        For i As Integer = 1 To MaxArtikelAufTischEver
                            ' Every booking line up to MaxArtikelAufTischEver is moved back to
                            ' seat 0, and Tischteilungsflag is cleared, which merges all seats
                            ' into one list.
                            TischArtikelListe(i).Untertisch = 0
                            Tischteilungsflag = 0
                        Next
                        AktualisiereBuchungsListBox()

                    ' All four finishing functions behave the same way. The table is sent, and the
                    ' form closes only if sending succeeded; on failure it stays open with the
                    ' bookings in place.
                    Case "Fertig", "Artikel verbuchen", "Nächste Buchung", "Tischwechsel"
                        Dim Sperrfehler As String

                        Refresh()
                        Cursor.Current = Cursors.WaitCursor

                        'Sende aktuellen Tisch
                        Sperrfehler = SendTable(Tischnummer)
                        If Sperrfehler <> "" Then
                            MsgBox(GlobalCommError)
                            Cursor.Current = Cursors.Default
                            Exit Sub
                        End If

                        Me.Close()
                        frm_Tischuebersicht.Enabled = True

                    ' Cancelling calls SperreTisch with "0" instead of SendTable, so this path
                    ' does not send the bookings made in this form.
                    Case "Abbrechen"
                        Dim Sperrfehler As String

                        Refresh()
                        Cursor.Current = Cursors.WaitCursor
                        Sperrfehler = SperreTisch(Tischnummer, "0")
                        If Sperrfehler <> "" Then
                            MsgBox(GlobalCommError)
                            Cursor.Current = Cursors.Default
                            Exit Sub
                        End If
                        Me.Close()
                        frm_Tischuebersicht.Enabled = True

                    Case "Tisch Splitten"

                        ' Splitting is offered only when one of the first 10 booking lines has a
                        ' non-zero quantity; lines after the 10th are not checked.
                        Dim Genug As Boolean = False
                        Genug = False
                        For i As Integer = 1 To 10
                            If TischArtikelListe(i).Menge <> 0 Then
                                Genug = True
                                Exit For
                            End If
                        Next
                        If Genug = True Then ShowTischSplitt()

                    Case "Ferndisplay Abruf"
                        ShowFerndisplayAbruf()


                    ' Only sets the flag; the next article key tap then shows that article's
                    ' information instead of booking it.
                    Case "Artikelinfo"
                        '*********************************************************************************
                        ' nächster Artikel im Artikelbestand = Infooutput
                        '*********************************************************************************
                        ZeigeAlsNaechstesArtikelInformation = True


                    Case "FleXX Taste"
                        '*********************************************************************************
                        ' Umstellung auf touchtaste
                        '*********************************************************************************
                        Listenansicht = False
                        ' Switches from the list view back to the touch keys and always starts
                        ' again at page 1.
                        Panel_Touchtasten.Visible = True
                        ZeigeTouchScreenTasten(1)


                    Case "Stornieren"
                        '*********************************************************************************
                        ' Artikel stornieren
                        '*********************************************************************************
                        btn_Storno_Click(sender, e)

                    Case "Modifikation"
                        btn_modifikation_Click(sender, e)

                    Case "Zimmerinfo"
                        '*********************************************************************************
                        ' Zimmerinfo durchsuchen
                        '*********************************************************************************
                        Dim zimmertest As String
                        ' GetRooms returning "1" means rooms can be chosen; any other result shows
                        ' the hotel-link message.
                        zimmertest = GetRooms()
                        If zimmertest = "1" Then
                            ZimmerNummerEingabe = ""
                            frm_ZimmerAuswahl.ShowDialog()
                        Else
                            MsgBox("Sie haben keine Hotelsoftware mit TorleVia FlexX verbunden!")
                        End If
                    Case "Gerätestatus"
                        ' Builds a status text from the device settings, the signed-in user, the
                        ' current table and the active price level.
                        Dim Ausgabe As String = ""
                        Ausgabe += "Device ID: " & ProgrammSettings.GeraeteID & vbNewLine
                        Ausgabe += "Server: " & ProgrammSettings.Serveradresse & vbNewLine
                        Ausgabe += "TCP Port: " & ProgrammSettings.Portnummer.ToString & vbNewLine
                        Ausgabe += "Benutzer: " & PDABediener.Name & vbNewLine
                        Ausgabe += "Tisch: " & Tischnummer.ToString & " " & Tischliste(Tischnummer).Name & vbNewLine
                        Ausgabe += "Preisebene: " & Preisebenen(AktuellePreisebene).Bezeichnung & vbNewLine

                        ' A HappyHourPreisEbene of 0 means no happy-hour level is active;
                        ' otherwise that level's name is shown.
                        If HappyHourPreisEbene = 0 Then
                            Ausgabe += "Happy-Hour: nein" & vbNewLine
                        Else
                            Ausgabe += "Happy-Hour: ja (" & Preisebenen(HappyHourPreisEbene).Bezeichnung & ")" & vbNewLine
                        End If

                        MessageBox.Show(Ausgabe, "Gerätestatus", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)

                    Case "Bildschirmtastatur"
                        Process.Start("osk.exe")

                    Case "1 Artikel Plus"
                        '*********************************************************************************
                        ' 1 Artikel Plus
                        '*********************************************************************************
                        If AktuelleArtikelnummer <> "" Then
                            For i As Integer = 1 To MaxArtikelAnzahlLoaded
                                If Artikelliste(i).Artikelnummer = AktuelleArtikelnummer Then
                                    Bucheartikel(i, PDAFlexXTasten(pdaTestenIndex).Menge, -1)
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
                        ' A price change needs an active booking line, which AktiveBuchungsID
                        ' being non-zero indicates.
                        If AktiveBuchungsID <> 0 Then
                            ZeigePreisAenderung()
                        Else
                            MsgBox("Kein Artikel für Preisänderung gewählt")
                        End If

                    Case Else
                        '--------------------------------------------------------------------
                        'Preisebene wechseln
                        If Strings.Left(PDAFlexXTasten(pdaTestenIndex).Funktionsunterart, 1) = "P" Then
                            ' A subtype such as "P002 Happy" selects a price level: Mid takes the
                            ' up to three characters after "P", here "002", which gives level 2.
                            ' Those characters must form a number for CInt.
                            Dim Preis As Integer = CInt(Mid(PDAFlexXTasten(pdaTestenIndex).Funktionsunterart, 2, 3))

                            ' Permission is checked using the level number as a string. If
                            ' permission is refused, the current price level stays in effect.
                            Dim PreisBerechtigt As Boolean = PreisebenenBerechtigt(CStr(Preis))

                            If PreisBerechtigt = False Then
                                MsgBox("Sie haben keine Berechtigung diese Preisebene aufzurufen!", MsgBoxStyle.OkOnly)
                            Else
                                AktuellePreisebene = Preis
                                ZeigeTitel(Preisebenen(AktuellePreisebene).Bezeichnung)
                            End If
                        End If
                End Select


            ' The form is disabled for the whole settlement. Every exit that leaves the form open
            ' sets Me.Enabled back to True.
            ' Exits that close it enable it first too: Mono ignores Close() on a disabled form.
            Case 3


                '----------------------------------------------------
                ' Funktionstasten
                '----------------------------------------------------
                Me.Enabled = False
                'Demomodus Rechnungsausgabe
                If Demomodus = True Then
                    ' In demo mode the counter cycles 1, 2, 0. Every attempt that reaches 2, which
                    ' is the second of every three, is blocked for 10 seconds and the form is
                    ' re-enabled without settling.
                    DemoModusRechnungszaehler += 1
                    If DemoModusRechnungszaehler = 3 Then DemoModusRechnungszaehler = 0

                    'Disables Function( Tisch abrechnen )
                    If DemoModusRechnungszaehler = 2 Then
                        Me.Enabled = False
                        MessageBox.Show("In der Demoversion funktioniert nicht jeder Rechnungsabschluss." & vbNewLine & vbNewLine & "Nach 10 Sekunden Wartezeit können Sie die Zahlart wiederholen!", "Demoversion", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        warte(10)
                        Me.Enabled = True
                        Exit Sub

                    End If

                End If

                Dim Funktion As String
                Dim Zahlen As String
                Dim Splitting As Integer
                Dim Sperrfehler As String

                ' The subtype is laid out as a letter, a three-digit payment type number, a space
                ' and a name. For example, "Z003 Bar" gives the payment type "003" and the name
                ' "Bar". The exact text "Z001 Infobeleg" is handled as a receipt print instead.
                Funktion = PDAFlexXTasten(pdaTestenIndex).Funktionsunterart

                If Funktion = "Z001 Infobeleg" Then
                    'Sonderbehandlung Infobeleg


                    Cursor.Current = Cursors.WaitCursor
                    Dim Fehlerstring As String
                    ' Sende aktuellen Tisch vorab
                    Splitting = Tischteilungsflag
                    ' The seat question appears only when sub-tables exist, the one-time skip flag
                    ' is 0 and not all sub-tables are shown. Yes keeps the current seat, while No
                    ' sets Splitting to -1 for the whole table. Skipping the question also resets
                    ' the skip flag.
                    If GibtUntertische = True And EinmalNichtNachUnterTischFragen = 0 And AlleUnterTischeZeigen = False Then
                        Dim mbRueckgabe
                        mbRueckgabe = MessageBox.Show("Soll nur für den gewählten Platz " & Tischteilungsflag.ToString & " ein Infobeleg gedruckt werden?" & vbNewLine & vbNewLine & "Platzsumme: " & GlobalUnterTischGesamtSumme.ToString & " (Ja)" & vbNewLine & "Gesamtsumme: " & GlobalGesamtSumme.ToString & " (Nein)", "Infobeleg für ?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                        If mbRueckgabe.ToString = "No" Then
                            Splitting = -1
                        End If
                    Else
                        EinmalNichtNachUnterTischFragen = 0
                        Splitting = Tischteilungsflag
                    End If
                    ' The table is sent before printing so the receipt uses the current bookings.
                    ' If sending fails, the form stays open and is enabled again.
                    Fehlerstring = SendTable(Tischnummer)
                    If Fehlerstring <> "" Then
                        MsgBox("Sendtable: " & GlobalCommError & vbNewLine & Fehlerstring)
                        Cursor.Current = Cursors.Default
                        Me.Enabled = True
                        Exit Sub
                    End If

                    ' Infobeleg drucken
                    Fehlerstring = Infobelegdruck(Tischnummer, CStr(True), Splitting)

                    ' A print error is only shown; the form still closes and the overview is
                    ' enabled again.
                    If Fehlerstring <> "" Then
                        MsgBox("Infobelegdruck: " & GlobalCommError & vbNewLine & Fehlerstring)
                    End If

                    Cursor.Current = Cursors.Default

                    Me.Enabled = True
                    Me.Close()
                    frm_Tischuebersicht.Enabled = True
                    Exit Sub
                Else


                    ' These three digits are passed to Tischabrechnung as text and also used as
                    ' the Zahlungsarten index.
                    Zahlen = Mid(PDAFlexXTasten(pdaTestenIndex).Funktionsunterart, 2, 3)

                    'Kontrolle Splitt (kann automatisch vorher entfernt worden sein)
                    Dim Zahlartname = Strings.Right(PDAFlexXTasten(pdaTestenIndex).Funktionsunterart, PDAFlexXTasten(pdaTestenIndex).Funktionsunterart.Length - 5)
                    ' Zahlartname drops the first five characters, so it appears only in the
                    ' question title. For example, "Z003 Bar" gives Zahlarty 3 and the title "Bar
                    ' für?".
                    Dim Zahlarty As Integer = CInt(Zahlen)
                    Splitting = Tischteilungsflag
                    ' Unlike the receipt print, this question ignores
                    ' EinmalNichtNachUnterTischFragen and AlleUnterTischeZeigen. It is asked
                    ' whenever sub-tables exist.
                    If GibtUntertische = True Then
                        Dim mbRueckgabe
                        mbRueckgabe = MessageBox.Show("Soll nur der gewählte Platz " & Tischteilungsflag.ToString & " abgerechnet werden?" & vbNewLine & vbNewLine & "Platzsumme: " & GlobalUnterTischGesamtSumme.ToString & " (Yes)" & vbNewLine & "Gesamtsumme: " & GlobalGesamtSumme.ToString & " (No)", Zahlartname & " für?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                        If mbRueckgabe.ToString = "No" Then
                            Splitting = -1
                        End If
                    End If


                    ' Stays empty unless a room is chosen for a room-charge payment type, in which
                    ' case it carries the room number to Tischabrechnung.
                    Dim KundenID As String = ""
                    ' Room charge requires a chosen room. An empty choice only saves the table
                    ' through SendTable and does not settle it.
                    If Zahlungsarten(Zahlarty).aufZimmer = True Then
                        Dim zimmertest As String
                        ' As with the Zimmerinfo function, "1" from GetRooms means rooms can be
                        ' chosen.
                        zimmertest = GetRooms()
                        If zimmertest = "1" Then
                            ZimmerNummerEingabe = ""
                            frm_ZimmerAuswahl.ShowDialog()
                            If ZimmerNummerEingabe = "" Then
                                MsgBox("Ohne Zimmerauswahl ist keine Abrechnung auf diese Zahlungsart möglich. Tisch wird nur gespeichert, jedoch nicht abgeschlossen!")

                                Sperrfehler = SendTable(Tischnummer)
                                If Sperrfehler <> "" Then MsgBox(Sperrfehler)
                                Cursor.Current = Cursors.Default
                                Me.Enabled = True
                                Me.Close()
                                frm_Tischuebersicht.Enabled = True
                                Exit Sub

                            End If
                            ' The chosen room number is taken from the shared ZimmerNummerEingabe
                            ' that frm_ZimmerAuswahl fills.
                            KundenID = ZimmerNummerEingabe
                        Else
                            ' Without a hotel link no room can be chosen, so the settlement is
                            ' refused and the form stays open, as for a customer card.
                            MsgBox("Sie haben keine Hotelsoftware mit TorleVia FlexX verbunden!")
                            Me.Enabled = True
                            Exit Sub
                        End If

                    End If

                    ' The percentage is entered in frm_Nummerneingabe with no cancel button.
                    ' Values from 0 to 100 inclusive are accepted; for example, 15 gives a 15%
                    ' deduction. Values outside that range, or any input that is not numeric, only
                    ' save the table and close the form.
                    If Zahlungsarten(Zahlarty).variableProzente = True Then
                        'Eingabefeld Prozente öffnen
                        NummernEingabe_Titel = "Prozente"
                        NummernEingabe_AbbruchButton = "keine"
                        NummernEingabe_OKButton = "Prozentabzug verbuchen"
                        frm_Nummerneingabe.ShowDialog()
                        If IsNumeric(NummernEingabe_RueckgabeString) Then
                            AnzahlOrOption = CDbl(NummernEingabe_RueckgabeString)
                            If AnzahlOrOption < 0 Or AnzahlOrOption > 100 Then
                                AnzahlOrOption = 0
                                MsgBox("Prozentabzüge nur über 0% und bis 100% möglich. Tisch wird nur gespeichert, jedoch nicht abgerechnet!")
                                Sperrfehler = SendTable(Tischnummer)
                                If Sperrfehler <> "" Then MsgBox(Sperrfehler)
                                Cursor.Current = Cursors.Default
                                Me.Enabled = True
                                Me.Close()
                                frm_Tischuebersicht.Enabled = True
                                Exit Sub
                            End If
                        Else
                            AnzahlOrOption = 0
                            MsgBox("Ohne Prozenteingabe keine Abrechnung auf diese Zahlungsart möglich. Tisch wird nur gespeichert, jedoch nicht abgerechnet!")

                            Sperrfehler = SendTable(Tischnummer)
                            If Sperrfehler <> "" Then MsgBox(Sperrfehler)
                            Cursor.Current = Cursors.Default
                            Me.Enabled = True
                            Me.Close()
                            frm_Tischuebersicht.Enabled = True
                            Exit Sub
                        End If
                    End If

                    ' Customer card payment is refused before anything is sent, and the form stays
                    ' open for another payment type.
                    If Zahlungsarten(Zahlarty).Zahlungsterminal = "Kundenkarte" Then

                        'Abbruch Abrechnung
                        MessageBox.Show("Kundenkartenzahlung ist nur auf der Kasse möglich!", "Kundenkarte", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        frm_Tischuebersicht.Enabled = True
                        Me.Enabled = True
                        Exit Sub
                    End If


                    Cursor.Current = Cursors.WaitCursor
                    Dim Fehlerstring As String
                    ' The table is sent immediately before the settlement, so Tischabrechnung
                    ' works on the bookings made in this form. If sending fails, nothing is
                    ' settled and the form stays open.
                    Fehlerstring = SendTable(Tischnummer)
                    If Fehlerstring <> "" Then
                        MsgBox("Sendtable: " & GlobalCommError & vbNewLine & Fehlerstring)
                        Cursor.Current = Cursors.Default
                        Me.Enabled = True
                        Exit Sub
                    End If

                    ' Rechnungsabschluss
                    Fehlerstring = Tischabrechnung(Tischnummer, Zahlen, Splitting, Kommentar, KundenID, AnzahlOrOption)
                    ' A settlement error is only shown. The total is still reset to 0 and the form
                    ' closes.
                    If Fehlerstring <> "" Then MsgBox(GlobalCommError & vbNewLine & Fehlerstring)

                    GlobalGesamtSumme = 0
                    Cursor.Current = Cursors.Default
                    Me.Enabled = True
                    Me.Close()
                    frm_Tischuebersicht.Enabled = True
                    ' When the one-time skip flag is -1, the table number is kept in
                    ' TischSplittWiedereinstieg for re-entry after splitting.
                    If EinmalNichtNachUnterTischFragen = -1 Then TischSplittWiedereinstieg = Tischnummer
                    Exit Sub

                End If
        End Select
        ' Every path in Case 3 exits earlier, so only article, page and function taps that finish
        ' normally reach this reset of the one-time skip flag.
        EinmalNichtNachUnterTischFragen = 0


    End Sub

End Class
