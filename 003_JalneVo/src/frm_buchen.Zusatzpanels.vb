' Provides the booking form's extra panels: splitting table items onto seats, more and less
' preselection, calling up the remote display, price and quantity edits, a handwriting pad, an
' allergen filter and barcode entry. Most handlers read or change the shared TischArtikelListe
' array, where each slot from 1 up is one booked item, and they use AktiveBuchungsID to pick the
' item being edited. Each panel opens by being sized or placed over the form and made visible, and
' it closes by being hidden. After a change to the item data, the handlers call
' AktualisiereBuchungsListBox, ZeigeSplittListbox or ZeigeFernabruf to redraw the matching list.
Imports System.Drawing.Printing

Partial Public Class frm_buchen
    Inherits System.Windows.Forms.Form

    'Splitten am Tisch
    Private Sub ListBox_Splitt_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox_Splitt.SelectedIndexChanged
        ' Each split click hides the total again, so a total shown earlier is not left standing
        ' once items move.
        lbl_Summe.Visible = False
        Dim aktuellbuchungsid As Integer = 0
        Dim abbuchenmenge As Double
        ' Prefixing "0" lets an empty seat box become seat 0 instead of failing, and "3" becomes
        ' "03", which is 3.
        Dim zielplatz As Integer = CInt("0" & ComboBox_Zielplatz.Text)
        ' 1. Herausfinden, welche Buchung angeklickt wurde:

        aktuellbuchungsid = BuchungsID(ListBox_Splitt.SelectedIndex)
        ' BuchungsID maps the list row to a slot in TischArtikelListe. Empty or zero-quantity
        ' slots cannot be split.
        If TischArtikelListe(aktuellbuchungsid).Bezeichnung = "" Or TischArtikelListe(aktuellbuchungsid).Menge = 0 Then
            Exit Sub
        End If
        ' Only fully booked items can be split. That means the whole quantity has already been
        ' booked at the table.
        If Not TischArtikelListe(aktuellbuchungsid).Menge = TischArtikelListe(aktuellbuchungsid).MengeSchonGebucht Then
            MessageBox.Show("Artikel müssen zuerst am Tisch gebucht werden, bevor Sie eine Teilabrechnung durchführen!", "Nicht möglich")
            Exit Sub
        End If

        abbuchenmenge = 0
        ' A fractional quantity such as 0.5 moves whole. Any other quantity gives up one unit. For
        ' example, Menge 3 leaves 2 on the old seat and puts 1 on the target seat, while Menge 1
        ' gives abbuchenmenge 1 = Menge and takes the full-move branch.
        If TischArtikelListe(aktuellbuchungsid).Menge > 0 And TischArtikelListe(aktuellbuchungsid).Menge < 1 Then
            ' genau die alte Menge übernehmen!
            abbuchenmenge = TischArtikelListe(aktuellbuchungsid).Menge
        Else
            abbuchenmenge = 1 ' immer zum Splittz eine Einheit abstoßen
        End If
        If Not abbuchenmenge = TischArtikelListe(aktuellbuchungsid).Menge Then
            ' Menge wird nur teilweise abgestoßen
            ' Alten Bestand aktualisieren
            TischArtikelListe(aktuellbuchungsid).Menge -= abbuchenmenge
            ' The remainder stays fully booked, so it can be split again right away.
            TischArtikelListe(aktuellbuchungsid).MengeSchonGebucht = TischArtikelListe(aktuellbuchungsid).Menge
            ' allerdings auch den neuen Posten bei seinen SubPosten mit auf dem Tisch belassen:
            For q As Integer = 1 To MaxArtikelAufTischLoaded
                ' Sub-items whose InterneSubID points at this item get the untouched item's seat,
                ' so they stay with the remaining quantity and do not follow the unit that split
                ' off.
                If TischArtikelListe(q).InterneSubID = TischArtikelListe(aktuellbuchungsid).InterneID Then
                    ' alle SubPosten aktualiseren
                    TischArtikelListe(q).Untertisch = TischArtikelListe(aktuellbuchungsid).Untertisch
                End If
            Next
            ' neuen Bestand erhöhen
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).Artikelnummer = TischArtikelListe(aktuellbuchungsid).Artikelnummer
            ' The unit that splits off gets a new slot right after the last loaded one. It copies
            ' article, price, tax and printer data from the source item.
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).Bezeichnung = TischArtikelListe(aktuellbuchungsid).Bezeichnung
            lbl_SplittTitel.Text = TischArtikelListe(aktuellbuchungsid).Bezeichnung
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).IstNormalInfoartikel = TischArtikelListe(aktuellbuchungsid).IstNormalInfoartikel
            ' The new slot is a plain item (Modifyer False, InterneSubID -1), so it does not count
            ' as a sub-item of anything.
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).Modifyer = False
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).Steuer = TischArtikelListe(aktuellbuchungsid).Steuer
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).Preis = TischArtikelListe(aktuellbuchungsid).Preis
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).Einkaufspreis = TischArtikelListe(aktuellbuchungsid).Einkaufspreis
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).Normalpreis = TischArtikelListe(aktuellbuchungsid).Normalpreis
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).Normalsteuer = TischArtikelListe(aktuellbuchungsid).Normalsteuer
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).Menge = abbuchenmenge
            ' The split unit is marked as already booked, so it is not booked a second time.
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).MengeSchonGebucht = abbuchenmenge
            ' InterneID equals the slot index. Sub-items refer to this ID.
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).InterneID = MaxArtikelAufTischLoaded + 1
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).InterneSubID = -1
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).Untertisch = zielplatz
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).Zusatztext = TischArtikelListe(aktuellbuchungsid).Zusatztext
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).Speisenfolge = TischArtikelListe(aktuellbuchungsid).Speisenfolge
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).Artikelgruppe = TischArtikelListe(aktuellbuchungsid).Artikelgruppe
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).Drucker1 = TischArtikelListe(aktuellbuchungsid).Drucker1
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).Drucker2 = TischArtikelListe(aktuellbuchungsid).Drucker2
            'Da er immer am Ursprungsplatz liegt kein Icon und generell auf Split gestellt werden
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).InterneSubID = -1

            ' The count goes up only after the slot is filled, so every write above points at the
            ' same new index.
            MaxArtikelAufTischLoaded += 1
        Else
            ' Alles weg
            lbl_SplittTitel.Text = TischArtikelListe(aktuellbuchungsid).Bezeichnung
            ' With nothing left behind, the item itself moves to the target seat. Setting
            ' InterneSubID to -1 cuts it loose from any parent item.
            TischArtikelListe(aktuellbuchungsid).Untertisch = zielplatz
            TischArtikelListe(aktuellbuchungsid).MengeSchonGebucht = TischArtikelListe(aktuellbuchungsid).Menge
            TischArtikelListe(aktuellbuchungsid).InterneSubID = -1
            ' Its sub-items move too. This loop runs up to MaxArtikelAufTischEver, not only up to
            ' the loaded count.
            For q As Integer = 1 To MaxArtikelAufTischEver
                If TischArtikelListe(q).InterneSubID = TischArtikelListe(aktuellbuchungsid).InterneID Then
                    ' SubPosten gehören nun zum neuen Platz:
                    TischArtikelListe(q).Untertisch = TischArtikelListe(aktuellbuchungsid).Untertisch
                End If
            Next
        End If
        ' The split list is rebuilt, so it shows the new seats and quantities.
        ZeigeSplittListbox()
    End Sub

    ''' <summary>
    ''' Toggles the "mehr" preselection. A second press clears it, and both states keep the
    ''' multiplier at 1.
    ''' </summary>
    Private Sub btn_mehr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_mehr.Click
        ' preselection: Mehr
        If Modifikator_Vorwahl = "mehr" Then
            Modifikator_Vorwahl = ""
            Modifikator_Multiplikator = 1
        Else
            Modifikator_Vorwahl = "mehr"
            Modifikator_Multiplikator = 1
        End If
    End Sub

    ''' <summary>
    ''' Toggles the "weniger" preselection, which sets the multiplier to -1. A second press clears
    ''' the preselection and puts the multiplier back to 1.
    ''' </summary>
    Private Sub btn_weniger_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_weniger.Click
        ' preselection: Weniger
        If Modifikator_Vorwahl = "weniger" Then
            Modifikator_Vorwahl = ""
            Modifikator_Multiplikator = 1
        Else
            Modifikator_Vorwahl = "weniger"
            Modifikator_Multiplikator = -1
        End If
    End Sub

    Private Sub btn_Preisaenderung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Preisaenderung.Click
        ZeigePreisAenderung()
    End Sub

    Sub ShowFerndisplayAbruf()
        ' Lays the remote-display panel over the touch-key area at a fixed 720 x 774, then loads
        ' this table's remote-display data over TCP.
        Label_Abruf.Text = "Ferndisplay Tisch " + Tischnummer.ToString + " abrufen"
        Panel_Fernabruf.Top = Panel_Touchtasten.Top
        Panel_Fernabruf.Left = Panel_Touchtasten.Left
        Panel_Fernabruf.Width = 720
        Panel_Fernabruf.Height = 774
        Panel_Fernabruf.Visible = True

        Cursor.Current = Cursors.WaitCursor
        ' The form stays disabled while the TCP call blocks, so no other input lands in the
        ' meantime. It is enabled again on both the error path and the success path.
        Me.Enabled = False
        Dim ErrString As String = GetFernDisplayTCP(Tischnummer)
        If Not ErrString = "" Then
            ' A non-empty return string means failure. The message shown is GlobalCommError, not
            ' the returned string.
            MsgBox(GlobalCommError)
            Cursor.Current = Cursors.Default
            Me.Enabled = True
            Exit Sub
        End If
        Cursor.Current = Cursors.Default
        Me.Enabled = True
        ZeigeFernabruf()
    End Sub


    ''' <summary>
    ''' Lists Ferndisplay entries from index 1 until the first one with an empty Buchungsnummer. A
    ''' leading "#" marks entries flagged for Abruf. Row i therefore matches Ferndisplay(i + 1),
    ''' which the selection handler depends on.
    ''' </summary>
    Sub ZeigeFernabruf()
        ListBox_Fernabruf.Items.Clear()
        For q As Integer = 1 To MaxArtikelAufTischEver
            If Not Ferndisplay(q).Buchungsnummer = "" Then
                If Ferndisplay(q).Abruf Then
                    ListBox_Fernabruf.Items.Add("# " & Ferndisplay(q).Bezeichnung)
                Else
                    ListBox_Fernabruf.Items.Add("  " & Ferndisplay(q).Bezeichnung)
                End If
            Else
                Exit For
            End If
        Next
    End Sub

    Private Sub btn_Fernabrufexit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Fernabrufexit.Click
        Panel_Fernabruf.Visible = False
    End Sub

    ''' <summary>
    ''' Sends the current Ferndisplay flags over TCP with the form disabled. The panel closes only
    ''' when the send succeeds, so after an error the user can retry.
    ''' </summary>
    Private Sub btn_annoncieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_annoncieren.Click
        Cursor.Current = Cursors.WaitCursor
        Me.Enabled = False
        Dim ErrString As String = SendFerndisplayTCP()
        If Not ErrString = "" Then
            MsgBox(GlobalCommError)
            Cursor.Current = Cursors.Default
            Me.Enabled = True
            Exit Sub
        End If
        Cursor.Current = Cursors.Default
        Me.Enabled = True
        Panel_Fernabruf.Visible = False
    End Sub

    Private Sub ListBox_Fernabruf_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox_Fernabruf.SelectedIndexChanged
        ' Skips calls with no selected row.
        If ListBox_Fernabruf.SelectedIndex = -1 Then
            Exit Sub
        End If
        ' List rows are 0-based and Ferndisplay is 1-based, so row 0 is Ferndisplay(1).
        Dim zielid As Integer = ListBox_Fernabruf.SelectedIndex + 1

        If Ferndisplay(zielid).Abruf = False Then
            Ferndisplay(zielid).Abruf = True
        Else
            Ferndisplay(zielid).Abruf = False
        End If
        ' Rebuilding the list after the toggle shows or removes the "#" mark at once.
        ZeigeFernabruf()
    End Sub


    Sub ZeigePreisAenderung()
        ' A price may be changed only while nothing of the item has been booked yet
        ' (MengeSchonGebucht = 0).
        If TischArtikelListe(AktiveBuchungsID).MengeSchonGebucht = 0 Then

            ' Price mode hides the plus and minus buttons and allows typing. The input panel is
            ' shared with quantity mode.
            btn_minusmenge.Visible = False
            btn_plusmenge.Visible = False
            TextBox_preis.Enabled = True


            Panel_Inputbox.Left = 0
            Panel_Inputbox.Top = 0
            Panel_Inputbox.Height = Me.Height
            Panel_Inputbox.Width = Me.Width
            Panel_Inputbox.Visible = True
            TextBox_preis.Text = ""

            ' The label starts with "Preis". btn_preisok_Click checks the label's first five
            ' letters to tell price mode from quantity mode.
            lbl_preiseingeben.Text = "Preis für " + TischArtikelListe(AktiveBuchungsID).Bezeichnung
            lbl_preiseingabe.Text = "Normalpreis: " + FormatNumber(TischArtikelListe(AktiveBuchungsID).Normalpreis, 2) + Chr(13) + Chr(10) + "aktueller Preis: " + FormatNumber(TischArtikelListe(AktiveBuchungsID).Preis, 2)
            TextBox_preis.Focus()
        Else
            MsgBox("Nachträgliche Preisänderung nicht erlaubt " + TischArtikelListe(AktiveBuchungsID).Bezeichnung)
            Exit Sub
        End If
    End Sub

    Private Sub btn_preisok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_preisok.Click
        ' Dots become commas, so "2.50" is read as 2,50 under the decimal comma that the
        ' conversion below expects.
        TextBox_preis.Text = Replace(TextBox_preis.Text, ".", ",")
        ' Quantity mode is recognised by the label text "Menge ändern für …" that btn_Menge_Click
        ' sets.
        If Strings.Left(lbl_preiseingeben.Text, 5) = "Menge" Then
            If IsNumeric(TextBox_preis.Text) Then
                ' The numeric text is converted implicitly to the item's quantity. Text that is
                ' not numeric leaves the quantity unchanged, but the panel still closes.
                TischArtikelListe(AktiveBuchungsID).Menge = TextBox_preis.Text
            End If
            AktualisiereBuchungsListBox()
            Panel_Inputbox.Visible = False
            btn_AenderungAbbrechen_Click(sender, e)
        Else
            ' In price mode the panel stays open until a numeric price is entered.
            If IsNumeric(TextBox_preis.Text) Then
                TischArtikelListe(AktiveBuchungsID).Preis = TextBox_preis.Text
                AktualisiereBuchungsListBox()
                Panel_Inputbox.Visible = False
            End If
        End If
    End Sub

    Private Sub btn_preisabbruch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_preisabbruch.Click
        Panel_Inputbox.Visible = False
    End Sub

    ''' <summary>
    ''' Opens the shared input panel in quantity mode, with the current quantity as the starting
    ''' value.
    ''' </summary>
    Private Sub btn_Menge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Menge.Click
        ' Maengelaenderung
        btn_minusmenge.Visible = True
        btn_plusmenge.Visible = True
        TextBox_preis.Enabled = False
        Panel_Inputbox.Left = 0
        Panel_Inputbox.Top = 0
        Panel_Inputbox.Height = Me.Height
        Panel_Inputbox.Width = Me.Width
        Panel_Inputbox.Visible = True
        TextBox_preis.Text = TischArtikelListe(AktiveBuchungsID).Menge.ToString
        ' Only staff with cancel or manager rights may type a quantity; the others use plus and minus.
        TextBox_preis.Enabled = PDABediener.StornoRecht Or PDABediener.ManagerRecht
        lbl_preiseingeben.Text = "Menge ändern für " + TischArtikelListe(AktiveBuchungsID).Bezeichnung
        lbl_preiseingabe.Text = "Aktuelle Menge: " + TischArtikelListe(AktiveBuchungsID).Menge.ToString
        ' Focus goes to OK, so a user without rights can confirm straight after using plus and
        ' minus.
        btn_preisok.Focus()
    End Sub

    ''' <summary>
    ''' Lowers the quantity shown by one and writes it to the item at once, before OK is pressed.
    ''' </summary>
    Private Sub btn_minusmenge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_minusmenge.Click
        If Not IsNumeric(TextBox_preis.Text) Then
            Exit Sub
        End If
        Dim lmenge As Double = TextBox_preis.Text
        ' Staff with cancel or manager rights may lower the quantity without limit. Other staff
        ' may remove only units not yet booked. For example, with 2 booked and 3 shown the result
        ' is 2, but with 2 shown they get the message and the value stays 2.
        If PDABediener.StornoRecht Or PDABediener.ManagerRecht Then
            lmenge = lmenge - 1
        Else
            If TischArtikelListe(AktiveBuchungsID).MengeSchonGebucht < lmenge Then
                lmenge = lmenge - 1
            Else
                MsgBox("nicht stornoberechtigt")
            End If
        End If
        TischArtikelListe(AktiveBuchungsID).Menge = lmenge
        TextBox_preis.Text = lmenge.ToString
    End Sub

    ''' <summary>
    ''' Raises the quantity by one and writes it to the item at once.
    ''' </summary>
    Private Sub btn_plusmenge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_plusmenge.Click
        If Not IsNumeric(TextBox_preis.Text) Then
            Exit Sub
        End If
        Dim lmenge As Double = TextBox_preis.Text
        lmenge = lmenge + 1
        TischArtikelListe(AktiveBuchungsID).Menge = lmenge
        ' Raising the quantity sets InterneSubID to -1, which detaches the item from any main
        ' item.
        TischArtikelListe(AktiveBuchungsID).InterneSubID = -1
        TextBox_preis.Text = lmenge.ToString
    End Sub

    ''' <summary>
    ''' Adds one unit to the active item. The title then shows, for example, "3x " followed by the
    ''' name.
    ''' </summary>
    Private Sub btn_Plus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Plus.Click
        TischArtikelListe(AktiveBuchungsID).Menge += 1
        ZeigeTitel(TischArtikelListe(AktiveBuchungsID).Menge.ToString + "x " + TischArtikelListe(AktiveBuchungsID).Bezeichnung)
        AktualisiereBuchungsListBox()
    End Sub

    Private Sub btn_Handschriftlich_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Handschriftlich.Click
        lbl_Artikel.Text = "Handschriftliche Information zu " + TischArtikelListe(AktiveBuchungsID).Bezeichnung
        ' Each opening starts from the blank 720x1280 resource image, so strokes from earlier
        ' sessions are gone.
        PictureBox_Handschriftlich.Image = My.Resources._720x1280weiss
        Panel_handschriftlich.Left = 0
        Panel_handschriftlich.Top = 0
        Panel_handschriftlich.Width = Me.Width
        Panel_handschriftlich.Height = Me.Height
        PictureBox_Handschriftlich.Left = 0
        PictureBox_Handschriftlich.Width = Panel_handschriftlich.Width
        PictureBox_Handschriftlich.Top = 0
        PictureBox_Handschriftlich.Height = Panel_handschriftlich.Height
        Panel_handschriftlich.Visible = True
        ' HandschriftAktiv marks that the handwriting pad is open.
        HandschriftAktiv = True
    End Sub


    ''' <summary>
    ''' Reads the file one byte at a time into a buffer of fileLen + 1 elements. Encoding from 0
    ''' with count GetUpperBound(0), which equals fileLen, covers exactly the file's bytes and
    ''' leaves out the spare last element. An empty file gives an empty string.
    ''' </summary>
    Public Function ImageFileToBase64(ByVal FilePath As String) As String

        Dim fs As New System.IO.FileStream(FilePath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
        Dim fileLen As Long = fs.Length
        Dim buff(fileLen) As Byte
        Dim count As Long = 0

        While (count < fileLen)
            buff(CInt(count)) = CType(fs.ReadByte(), Byte)
            count = count + 1
        End While
        fs.Close()

        Return Convert.ToBase64String(buff, 0, buff.GetUpperBound(0))

    End Function


    Private Sub button_SummeZeigen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_SummeZeigen.Click
        ' Each click toggles whether the total label is shown.
        If lbl_Summe.Visible = False Then
            lbl_Summe.Visible = True
        Else
            lbl_Summe.Visible = False
        End If

    End Sub

    Private Sub btn_allergikerAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_allergikerAbbrechen.Click
        Panel_Allergiker.Visible = False
    End Sub

    Private Sub ComboBox_Allergiker1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Allergiker1.Click
        ' Opening the drop-down on a click lets a single tap show the choices.
        ComboBox_Allergiker1.DroppedDown = True
    End Sub
    Private Sub ComboBox_Allergiker1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Allergiker1.SelectedIndexChanged
        ZeigeAllergikerArtikel()
    End Sub

    Private Sub ComboBox_Allergiker2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Allergiker2.Click
        ComboBox_Allergiker2.DroppedDown = True
    End Sub
    Private Sub ComboBox_Allergiker2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Allergiker2.SelectedIndexChanged
        ZeigeAllergikerArtikel()
    End Sub

    Sub ZeigeAllergikerArtikel()
        ListBox_Allergiker.Items.Clear()
        For q As Integer = 1 To MaxArtikelAnzahlLoaded
            ' Lists articles whose allergen info is not empty and contains neither selected
            ' allergen. Articles without allergen info never appear. Because InStr finds an empty
            ' text in any non-empty string, an empty selection in either box empties the list.
            If InStr(Artikelliste(q).AllergeneInfo, ComboBox_Allergiker1.Text) = 0 And InStr(Artikelliste(q).AllergeneInfo, ComboBox_Allergiker2.Text) = 0 And Not Artikelliste(q).AllergeneInfo = "" Then
                ListBox_Allergiker.Items.Add(Artikelliste(q).Artikelbezeichnung)
            End If
        Next
    End Sub

    Private Sub Button_BarcodeSchliessen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_BarcodeSchliessen.Click
        Panel_Barcode.Visible = False
    End Sub

    Private Sub textbox_Barcode_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles textbox_Barcode.KeyUp
        Dim Artikelgefunden As Integer = 0
        Dim gefundenerArtikel As Integer = 0
        If e.KeyCode = Keys.Enter Then
            ' Only Enter starts the lookup. Other keys only add to the text.
            For q As Integer = 1 To MaxArtikelAnzahlLoaded
                ' A scan matches when the article's EAN contains the scanned text or the text
                ' equals the article number exactly. The first match in Artikelliste order wins. An
                ' empty box matches nothing, as InStr finds an empty text in every EAN.
                If textbox_Barcode.Text <> "" And (Not InStr(Artikelliste(q).EAN, textbox_Barcode.Text) = 0 Or textbox_Barcode.Text = Artikelliste(q).Artikelnummer) Then
                    Artikelgefunden = q
                    textbox_Barcode.Text = "" ' Damit nicht weiter gezählt wird, wenn man mehrfach Enter drückt
                    Exit For
                End If
            Next
            ' On no match the panel stays open with a prompt, and the box is cleared and focused
            ' for the next scan.
            If Artikelgefunden = 0 Then
                Label8.Text = "nicht gefunden - nochmal scannen"
                textbox_Barcode.Text = ""
                textbox_Barcode.Focus()
            Else
                AktuelleArtikelnummer = Artikelliste(Artikelgefunden).Artikelnummer
                AktuelleArtikelbezeichnung = Artikelliste(Artikelgefunden).Artikelbezeichnung

                ' A modifier article is attached to the active booking as a follow-on item, and
                ' the title shows main item and modifier together. Any other article is booked as
                ' a new item of quantity 1.
                If Artikelliste(Artikelgefunden).Modifikator Then
                    BucheFolgeArtikel(AktuelleArtikelnummer, 1, AktiveBuchungsID, "", Artikelgefunden)
                    lbl_Titel.Text = TischArtikelListe(AktiveBuchungsID).Bezeichnung + " - " + AktuelleArtikelbezeichnung
                    AktualisiereBuchungsListBox()
                    gefundenerArtikel = Artikelgefunden
                Else
                    Bucheartikel(Artikelgefunden, 1, -1)  '1 = Menge, -1 = falscher Hauptposten
                    AktualisiereBuchungsListBox()
                    gefundenerArtikel = Artikelgefunden
                End If

                ' es wurde ein Artikel an die aktuelle Buchungsposition gebucht:
                ' gibt es Folgeartikel?
                If gefundenerArtikel <> 0 And Not Artikelliste(gefundenerArtikel).FolgeartikelOpt = "" And Not Artikelliste(gefundenerArtikel).NurFolgeArtikel Then
                    ZeigeFolgeArtikel(AktiveBuchungsID, gefundenerArtikel) ' siehe oben die Zuweisung bei gefundenerArtikel (muss direkt nach der Buchung gemacht werden)
                End If
            End If
        End If
    End Sub
    Private Sub textbox_Barcode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textbox_Barcode.TextChanged

    End Sub

    ' barcode lesen für Arikelerfassung 
    Sub StarteBarCodeEingabe()
        textbox_Barcode.Text = ""
        Label8.Text = "Scannen Sie jetzt den Barcode"
        ' Centres the barcode panel. For example, form height 1280 and panel height 200 give Top
        ' 540.
        Panel_Barcode.Top = (Me.Height - Panel_Barcode.Height) / 2
        Panel_Barcode.Left = (Me.Width - Panel_Barcode.Width) / 2
        Panel_Barcode.Visible = True
        ' Focus on the text box makes keyboard-style scanner input land in it.
        textbox_Barcode.Focus()
    End Sub

    Private Sub btn_Artikelliste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Toggles the article list over the touch-key area. The list is 18 pixels taller than that
        ' area. While the list is shown, the modification button widens to 361 and the cancel
        ' button is hidden, and closing the list restores width 181 and shows the cancel button.
        If ListBox_Artikel.Visible Then
            ListBox_Artikel.Visible = False
            btn_modifikation.Width = 181
            btn_Storno.Visible = True
        Else
            ' Opening the list also enables the booking controls and hides the seat panel.
            btn_modifikation.Enabled = True
            btn_Storno.Enabled = True
            btn_Plus.Enabled = True
            ListBox_Buchung.Enabled = True
            Panel_Sitzplatz.Visible = False
            ListBox_Artikel.Top = Panel_Touchtasten.Top
            ListBox_Artikel.Left = Panel_Touchtasten.Left
            ListBox_Artikel.Width = Panel_Touchtasten.Width
            ListBox_Artikel.Height = Panel_Touchtasten.Height + 18
            ListBox_Artikel.Visible = True
            btn_modifikation.Width = 361
            btn_Storno.Visible = False
        End If
    End Sub

    ' Tisch splitten hier starten
    Private Sub btn_tischsplitten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_tischsplitten.Click
        Panel_Sitzplatz.Visible = False
        ListBox_Artikel.Visible = False
        Dim BelegungVorhanden As Boolean = False
        ' Every table slot is checked for a non-zero quantity. The split view opens only if one is
        ' found.
        For q As Integer = 1 To MaxArtikelAufTischEver
            If Not TischArtikelListe(q).Menge = 0 Then
                BelegungVorhanden = True
                Exit For
            End If
        Next
        ' The split view opens only if an occupied slot is found.
        If BelegungVorhanden = True Then
            ShowTischSplitt()
        End If
        btn_focus.Focus()
    End Sub

    Private Sub TextBox_Zusatztext_GiveFeedback(ByVal sender As System.Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs) Handles TextBox_Zusatztext.GiveFeedback

    End Sub

    Private Sub TextBox_Zusatztext_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_Zusatztext.GotFocus


    End Sub

    Private Sub TextBox_Zusatztext_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox_Zusatztext.MouseClick
        ' Each click on the extra-text box starts the Windows on-screen keyboard, osk.exe.
        System.Diagnostics.Process.Start("osk.exe")
    End Sub

    Private Sub TextBox_Zusatztext_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_Zusatztext.TextChanged

    End Sub


    Private Sub ComboBox_Gangfolge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Gangfolge.Click
        ' Opens the course drop-down on a single tap.
        ComboBox_Gangfolge.DroppedDown = True
    End Sub

    Private Sub ComboBox_Gangfolge_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Gangfolge.SelectedIndexChanged

    End Sub

    Private Sub ComboBox_Sitzplatz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Sitzplatz.Click
        ' Opens the seat drop-down on a single tap.
        ComboBox_Sitzplatz.DroppedDown = True
    End Sub

    Private Sub ComboBox_Sitzplatz_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Sitzplatz.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' MouseDown starts a stroke and stores its first point. MouseMove draws only while pdraw is
    ''' set, and MouseUp ends the stroke.
    ''' </summary>
    Private Sub PictureBox_Handschriftlich_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_Handschriftlich.MouseDown
        ' <- Toggle EIN
        pdraw = True
        ' <- Punkt holen
        lastPoint = e.Location

    End Sub

    Private Sub PictureBox_Handschriftlich_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_Handschriftlich.MouseMove
        ' Moves that do not change the point are skipped, so nothing is drawn over the same spot
        ' again.
        If (pdraw = True) And (e.Location <> lastPoint) Then
            ' Image Objekt holen
            Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(PictureBox_Handschriftlich.Image)
                ' ein "Kleks" malen
                Using b As New SolidBrush(cl)
                    ' A filled circle of diameter w, centred by integer-halving w, rounds the
                    ' joint. The line of width w then joins the last point to the current one, so
                    ' fast moves leave no gaps.
                    g.FillEllipse(b, lastPoint.X - w \ 2, lastPoint.Y - w \ 2, w, w)
                End Using
                ' neue Linie malen
                Using p As New System.Drawing.Pen(cl, w)
                    g.DrawLine(p, lastPoint, e.Location)
                End Using
                ' neuen Punktspeichern
                lastPoint = e.Location
            End Using
            ' The picture box does not redraw on its own when its bitmap changes, so Refresh is
            ' needed to show the stroke.
            PictureBox_Handschriftlich.Refresh()
        End If

    End Sub

    Private Sub PictureBox_Handschriftlich_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_Handschriftlich.MouseUp
        pdraw = False
    End Sub

    Private Sub btn_abbrechenHandschriftlich_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_abbrechenHandschriftlich.Click
        ' Cancelling puts back the blank image, so the drawing is thrown away before the panel
        ' closes.
        PictureBox_Handschriftlich.Image = My.Resources._720x1280weiss
        PictureBox_Handschriftlich.Refresh()
        Panel_handschriftlich.Visible = False
    End Sub


End Class
