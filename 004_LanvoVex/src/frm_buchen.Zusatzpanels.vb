' Handles the extra overlay panels of the booking form: moving booked items to a seat when a table
' is split, changing price or quantity, the remote-display call-up list, allergen filtering,
' barcode entry, back navigation and a handwritten note sent to the register as a picture. All
' handlers work on shared form state, chiefly the one-based array TischArtikelListe indexed by
' AktiveBuchungsID and the article catalogue Artikelliste. Most panels are shown by being placed
' over Panel_Touchtasten or ListBox_Buchung and hidden again by their own cancel buttons. Network
' actions disable the form and show a wait cursor, then restore both on success and on failure
' alike.
Imports System.IO


Partial Public Class frm_buchen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Moves the selected line of the split list to the seat chosen in ComboBox_Zielplatz, one unit
    ''' at a time. A quantity of 3 leaves 2 on the original row and appends a new row of 1 for the
    ''' seat. A quantity of 1 or 0.5 moves the whole row, together with every sub-item whose
    ''' InterneSubID points at it. ZeigeSplittListbox redraws the list afterwards.
    ''' </summary>
    Private Sub ListBox_Splitt_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox_Splitt.SelectedIndexChanged
        Dim aktItem As Integer
        Dim aktiverStuhl As Integer
        Dim aktMenge As Double
        ' The total is hidden whenever the split changes, so a total shown earlier is never left
        ' on screen after the items move.
        lbl_Summe.Visible = False
        ' The leading "0" turns an empty seat box into 0, and "3" into "03", which is 3.
        aktiverStuhl = CInt("0" & ComboBox_Zielplatz.Text)
        ' BuchungsID maps a list position to its slot in TischArtikelListe, because the split list
        ' does not show every slot.
        aktItem = BuchungsID(ListBox_Splitt.SelectedIndex)
        ' Empty slots and rows with zero quantity cannot be moved.
        If TischArtikelListe(aktItem).Bezeichnung = "" Or TischArtikelListe(aktItem).Menge = 0 Then
            Exit Sub
        End If
        ' Only rows whose whole quantity has already been booked may be split. Both branches below
        ' set MengeSchonGebucht equal to Menge again, so the row still passes this check on the
        ' next click.
        If TischArtikelListe(aktItem).Menge <> TischArtikelListe(aktItem).MengeSchonGebucht Then
            MessageBox.Show("Artikel müssen zuerst am Tisch gebucht werden, bevor Sie eine Teilabrechnung durchführen!", "Nicht möglich")
            Exit Sub
        End If
        ' A fractional quantity between 0 and 1 is moved in one piece. Any other quantity moves
        ' one unit.
        If TischArtikelListe(aktItem).Menge > 0 And TischArtikelListe(aktItem).Menge < 1 Then
            aktMenge = TischArtikelListe(aktItem).Menge
        Else
            aktMenge = 1
        End If
        ' The two quantities differ only when more than the moved amount remains. In that case the
        ' row is split. Otherwise the whole row is reassigned in the Else branch.
        If aktMenge <> TischArtikelListe(aktItem).Menge Then
            TischArtikelListe(aktItem).Menge = TischArtikelListe(aktItem).Menge - aktMenge
            TischArtikelListe(aktItem).MengeSchonGebucht = TischArtikelListe(aktItem).Menge
            ' Sub-items of the reduced row are given that row's own seat, so they stay with the
            ' part that remains.
            For intCount As Integer = 1 To MaxArtikelAufTischLoaded
                If TischArtikelListe(intCount).InterneSubID = TischArtikelListe(aktItem).InterneID Then
                    TischArtikelListe(intCount).Untertisch = TischArtikelListe(aktItem).Untertisch
                End If
            Next
            ' The moved unit becomes a new row just past the last loaded slot. It copies article
            ' data, price and tax from the original, takes its own index as InterneID and has no
            ' parent, so it stands alone on the target seat.
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).Artikelnummer = TischArtikelListe(aktItem).Artikelnummer
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).Bezeichnung = TischArtikelListe(aktItem).Bezeichnung
            lbl_SplittTitel.Text = TischArtikelListe(aktItem).Bezeichnung
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).IstNormalInfoartikel = TischArtikelListe(aktItem).IstNormalInfoartikel
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).Modifyer = False
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).Steuer = TischArtikelListe(aktItem).Steuer
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).Preis = TischArtikelListe(aktItem).Preis
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).Einkaufspreis = TischArtikelListe(aktItem).Einkaufspreis
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).Normalpreis = TischArtikelListe(aktItem).Normalpreis
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).Normalsteuer = TischArtikelListe(aktItem).Normalsteuer
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).Menge = aktMenge
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).MengeSchonGebucht = aktMenge
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).InterneID = MaxArtikelAufTischLoaded + 1
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).InterneSubID = -1
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).Untertisch = aktiverStuhl
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).Zusatztext = TischArtikelListe(aktItem).Zusatztext
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).Speisenfolge = TischArtikelListe(aktItem).Speisenfolge
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).Artikelgruppe = TischArtikelListe(aktItem).Artikelgruppe
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).Drucker1 = TischArtikelListe(aktItem).Drucker1
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).Drucker2 = TischArtikelListe(aktItem).Drucker2
            TischArtikelListe(MaxArtikelAufTischLoaded + 1).InterneSubID = -1
            ' The counter grows only after the new slot is filled, so the code above can address
            ' that slot as MaxArtikelAufTischLoaded + 1.
            MaxArtikelAufTischLoaded = MaxArtikelAufTischLoaded + 1
        Else
            lbl_SplittTitel.Text = TischArtikelListe(aktItem).Bezeichnung
            TischArtikelListe(aktItem).Untertisch = aktiverStuhl
            TischArtikelListe(aktItem).MengeSchonGebucht = TischArtikelListe(aktItem).Menge
            TischArtikelListe(aktItem).InterneSubID = -1
            ' Unlike the split branch, this loop runs up to MaxArtikelAufTischEver, so sub-items
            ' in slots beyond the loaded count also follow the row to its new seat.
            For intCount As Integer = 1 To MaxArtikelAufTischEver
                If TischArtikelListe(intCount).InterneSubID = TischArtikelListe(aktItem).InterneID Then
                    TischArtikelListe(intCount).Untertisch = TischArtikelListe(aktItem).Untertisch
                End If
            Next
        End If
        ZeigeSplittListbox()
    End Sub

    ''' <summary>
    ''' Toggles "more" mode for modifiers. A second press clears the mode, and the multiplier is 1
    ''' either way. The title shows the active item followed by the mode word.
    ''' </summary>
    Private Sub btn_mehr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_mehr.Click
        If Modifikator_Vorwahl = "mehr" Then
            Modifikator_Vorwahl = ""
            Modifikator_Multiplikator = 1
        Else
            Modifikator_Vorwahl = "mehr"
            Modifikator_Multiplikator = 1
        End If
        lbl_AenderungsTitel.Text = TischArtikelListe(AktiveBuchungsID).Bezeichnung & " " & Modifikator_Vorwahl
    End Sub


    ''' <summary>
    ''' Toggles "less" mode. While the mode is active, Modifikator_Multiplikator is -1. A second
    ''' press clears the mode and sets the multiplier back to 1.
    ''' </summary>
    Private Sub btn_weniger_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_weniger.Click
        If Modifikator_Vorwahl = "weniger" Then
            Modifikator_Vorwahl = ""
            Modifikator_Multiplikator = 1
        Else
            Modifikator_Vorwahl = "weniger"
            Modifikator_Multiplikator = -1
        End If
        lbl_AenderungsTitel.Text = TischArtikelListe(AktiveBuchungsID).Bezeichnung & " " & Modifikator_Vorwahl
    End Sub

    Private Sub btn_Preisaenderung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Preisaenderung.Click
        ZeigePreisAenderung()
    End Sub

    ''' <summary>
    ''' Opens the remote-display panel over the booking list and fetches the table's entries over
    ''' TCP while the form is disabled. A non-empty result from GetFernDisplayTCP counts as an
    ''' error: the shared error text is shown and the list is not rebuilt.
    ''' </summary>
    Public Sub ShowFerndisplayAbruf()
        Dim strResult As String
        Label_Abruf.Text = "Ferndisplay Tisch " & Tischnummer.ToString & " abrufen"
        Panel_Fernabruf.Top = ListBox_Buchung.Top
        Panel_Fernabruf.Left = ListBox_Buchung.Left
        Panel_Fernabruf.Width = ListBox_Buchung.Width
        Panel_Fernabruf.Height = 740
        Panel_Fernabruf.Visible = True
        Cursor.Current = Cursors.WaitCursor
        Me.Enabled = False
        strResult = GetFernDisplayTCP(Tischnummer)
        If strResult <> "" Then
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
    ''' Fills the list from Ferndisplay, starting at index 1 and stopping at the first entry with an
    ''' empty Buchungsnummer, up to 1000 entries. Entries marked for call-up get a "# " prefix. The
    ''' other entries get two spaces so that the names line up.
    ''' </summary>
    Public Sub ZeigeFernabruf()
        Dim Counter As Integer
        ListBox_Fernabruf.Items.Clear()
        For Counter = 1 To 1000
            If Ferndisplay(Counter).Buchungsnummer <> "" Then
                If Ferndisplay(Counter).Abruf = True Then
                    ListBox_Fernabruf.Items.Add("# " & Ferndisplay(Counter).Bezeichnung)
                Else
                    ListBox_Fernabruf.Items.Add("  " & Ferndisplay(Counter).Bezeichnung)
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
    ''' Sends the call-up selection to the remote display. The panel closes only when the send
    ''' succeeds, so on an error the operator can retry with the same selection.
    ''' </summary>
    Private Sub btn_annoncieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_annoncieren.Click
        Dim strResult As String
        Cursor.Current = Cursors.WaitCursor
        Me.Enabled = False
        strResult = SendFerndisplayTCP()
        If strResult <> "" Then
            MsgBox(GlobalCommError)
            Cursor.Current = Cursors.Default
            Me.Enabled = True
            Exit Sub
        End If
        Cursor.Current = Cursors.Default
        Me.Enabled = True
        Panel_Fernabruf.Visible = False
    End Sub

    ''' <summary>
    ''' Clicking a line toggles its call-up mark, and the list is redrawn. A position of -1 means
    ''' nothing is selected, which happens after the list is cleared and rebuilt.
    ''' </summary>
    Private Sub ListBox_Fernabruf_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox_Fernabruf.SelectedIndexChanged
        Dim zielid As Integer
        If ListBox_Fernabruf.SelectedIndex = -1 Then Exit Sub
        ' Ferndisplay is one-based and the list stops at the first empty entry, so list position n
        ' is always entry n + 1.
        zielid = ListBox_Fernabruf.SelectedIndex + 1
        If Ferndisplay(zielid).Abruf = False Then
            Ferndisplay(zielid).Abruf = True
        Else
            Ferndisplay(zielid).Abruf = False
        End If
        ZeigeFernabruf()
    End Sub

    ''' <summary>
    ''' Opens the shared input panel in price mode, but only for a row with nothing booked yet. The
    ''' plus and minus buttons are hidden because they belong to quantity mode. btn_preisok tells
    ''' the two modes apart by the label text set here.
    ''' </summary>
    Public Sub ZeigePreisAenderung()
        If TischArtikelListe(AktiveBuchungsID).MengeSchonGebucht = 0 Then
            'keine Buchungen am Tisch - alles editierbar
            btn_minusmenge.Visible = False
            btn_plusmenge.Visible = False
            TextBox_preis.Enabled = True
            Panel_Inputbox.Left = Panel_Touchtasten.Left
            Panel_Inputbox.Top = Panel_Touchtasten.Top
            Panel_Inputbox.Height = Panel_Touchtasten.Height
            Panel_Inputbox.Width = Panel_Touchtasten.Width
            Panel_Inputbox.Visible = True
            TextBox_preis.Text = ""
            lbl_preiseingeben.Text = "Preis für " & TischArtikelListe(AktiveBuchungsID).Bezeichnung
            lbl_preiseingabe.Text = "Normalpreis: " & FormatNumber(TischArtikelListe(AktiveBuchungsID).Normalpreis, 2) & vbCrLf & "aktueller Preis: " & FormatNumber(TischArtikelListe(AktiveBuchungsID).Preis, 2)
            TextBox_preis.Focus()
        Else
            MsgBox("Nachträgliche Preisänderung nicht erlaubt " & TischArtikelListe(AktiveBuchungsID).Bezeichnung)
        End If
    End Sub
    ''' <summary>
    ''' Confirms the shared input panel. The mode is read from the label: quantity mode writes its
    ''' label as "Menge ändern für …", price mode as "Preis für …".
    ''' </summary>
    Private Sub btn_preisok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_preisok.Click
        ' Points are turned into commas before the check, so "2.50" is read as 2,50 under a
        ' comma-decimal culture. The text is then assigned to the Double field through implicit
        ' conversion.
        TextBox_preis.Text = Replace(TextBox_preis.Text, ".", ",")
        If Strings.Left(lbl_preiseingeben.Text, 5) = "Menge" Then
            'Mengen-Änderung
            If IsNumeric(TextBox_preis.Text) Then
                TischArtikelListe(AktiveBuchungsID).Menge = TextBox_preis.Text
            End If
            AktualisiereBuchungsListBox()
            Panel_Inputbox.Visible = False
            btn_AenderungAbbrechen_Click(sender, e)
        Else
            'Preis-Änderung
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
    ''' Opens the shared input panel in quantity mode with the current quantity already filled in.
    ''' The btn_preisok check relies on the label starting with "Menge".
    ''' </summary>
    Private Sub btn_Menge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Menge.Click
        btn_minusmenge.Visible = True
        btn_plusmenge.Visible = True
        TextBox_preis.Enabled = False
        Panel_Inputbox.Left = Panel_Touchtasten.Left
        Panel_Inputbox.Top = Panel_Touchtasten.Top
        Panel_Inputbox.Height = Panel_Touchtasten.Height
        Panel_Inputbox.Width = Panel_Touchtasten.Width
        Panel_Inputbox.Visible = True
        TextBox_preis.Text = TischArtikelListe(AktiveBuchungsID).Menge.ToString
        ' Only staff who may void can type a quantity; everyone else uses plus and minus.
        TextBox_preis.Enabled = PDABediener.StornoRecht Or PDABediener.ManagerRecht
        lbl_preiseingeben.Text = "Menge ändern für " & TischArtikelListe(AktiveBuchungsID).Bezeichnung
        lbl_preiseingabe.Text = "Aktuelle Menge: " & TischArtikelListe(AktiveBuchungsID).Menge.ToString
        btn_preisok.Focus()
    End Sub

    ''' <summary>
    ''' Lowers the quantity by one. Operators with void or manager rights can always do this.
    ''' Everyone else may lower it only while it is above the booked amount. With 2 booked and 3
    ''' entered, the value drops to 2; at 2, the message is shown and the value stays 2.
    ''' </summary>
    Private Sub btn_minusmenge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_minusmenge.Click
        Dim mng As Double
        If IsNumeric(TextBox_preis.Text) Then
            mng = TextBox_preis.Text
            If PDABediener.StornoRecht Or PDABediener.ManagerRecht Then
                mng = mng - 1
            Else
                If TischArtikelListe(AktiveBuchungsID).MengeSchonGebucht < mng Then
                    mng = mng - 1
                Else
                    MsgBox("nicht stornoberechtigt")
                End If
            End If
            ' The quantity is written back on every path, including the refused one, where it is
            ' unchanged.
            TischArtikelListe(AktiveBuchungsID).Menge = mng
            TextBox_preis.Text = mng.ToString
        End If
    End Sub

    ''' <summary>
    ''' Raises the quantity by one and clears InterneSubID, so the row is no longer attached to a
    ''' parent row.
    ''' </summary>
    Private Sub btn_plusmenge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_plusmenge.Click
        Dim mng As Double
        If IsNumeric(TextBox_preis.Text) Then
            mng = TextBox_preis.Text
            mng = mng + 1
            TischArtikelListe(AktiveBuchungsID).Menge = mng
            TischArtikelListe(AktiveBuchungsID).InterneSubID = -1
            TextBox_preis.Text = mng.ToString
        End If
    End Sub

    ''' <summary>
    ''' Adds one unit straight to the active row without opening the panel. The title shows, for
    ''' example, "3x" before the name.
    ''' </summary>
    Private Sub btn_Plus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Plus.Click
        TischArtikelListe(AktiveBuchungsID).Menge += 1
        ZeigeTitel(TischArtikelListe(AktiveBuchungsID).Menge.ToString & "x " & TischArtikelListe(AktiveBuchungsID).Bezeichnung)
        AktualisiereBuchungsListBox()
    End Sub

    ''' <summary>
    ''' Opens the handwriting panel over the whole form on a fresh white image. The picture box
    ''' starts 70 pixels down, leaving room for the header label and buttons. HandschriftAktiv stays
    ''' true until the note is saved.
    ''' </summary>
    Private Sub btn_Handschriftlich_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Handschriftlich.Click
        lbl_Artikel.Text = "Handschriftliche Information zu " & TischArtikelListe(AktiveBuchungsID).Bezeichnung
        PictureBox_Handschriftlich.Image = My.Resources.weiss1280x730
        Panel_handschriftlich.Left = 0
        Panel_handschriftlich.Top = 0
        Panel_handschriftlich.Width = Me.Width
        Panel_handschriftlich.Height = Me.Height
        PictureBox_Handschriftlich.Left = 0
        PictureBox_Handschriftlich.Width = Panel_handschriftlich.Width
        PictureBox_Handschriftlich.Top = 70
        PictureBox_Handschriftlich.Height = Panel_handschriftlich.Height - 70
        Panel_handschriftlich.Visible = True
        HandschriftAktiv = True
    End Sub
    ''' <summary>
    ''' Reads a file byte by byte and returns it as Base64. The array has one extra element, because
    ''' ReDim takes an upper bound: a 100-byte file gets indices 0 to 100. The encode count is that
    ''' upper bound, 100, so exactly the file's bytes are encoded.
    ''' </summary>
    Function ImageFileToBase64(ByVal FilePath As String) As String
        Dim fs As FileStream
        Dim indexArray As Long
        Dim fileLenght As Long
        Dim byteArray() As Byte
        fs = New FileStream(FilePath, FileMode.Open, FileAccess.Read, FileShare.Read)
        fileLenght = fs.Length
        ReDim byteArray(fileLenght)
        For indexArray = 0 To fileLenght - 1
            byteArray(indexArray) = CByte(fs.ReadByte())
        Next indexArray
        fs.Close()
        Return Convert.ToBase64String(byteArray, 0, byteArray.GetUpperBound(0))
    End Function
   
    ''' <summary>
    ''' Shows or hides the total label. The split list hides it again whenever an item moves.
    ''' </summary>
    Private Sub button_SummeZeigen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button_SummeZeigen.Click
        If lbl_Summe.Visible = False Then
            lbl_Summe.Visible = True
        Else
            lbl_Summe.Visible = False
        End If
    End Sub

    Private Sub btn_allergikerAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_allergikerAbbrechen.Click
        Panel_Allergiker.Visible = False
    End Sub

    ''' <summary>
    ''' Dropping the list down on a plain click lets a touch user open it with one tap.
    ''' </summary>
    Private Sub ComboBox_Allergiker1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Allergiker1.Click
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
    ''' <summary>
    ''' Lists the articles that have allergen information and contain neither allergen chosen in the
    ''' two boxes. With "Nuts" chosen, an article whose information reads "Gluten, Nuts" is left
    ''' out.
    ''' </summary>
    Public Sub ZeigeAllergikerArtikel()
        Dim intAllgCount As Integer
        ListBox_Allergiker.Items.Clear()
        For intAllgCount = 1 To MaxArtikelAnzahlLoaded
            ' Articles without allergen info are never listed. An empty box filters nothing, as
            ' InStr would find an empty search text in every article.
            If (ComboBox_Allergiker1.Text = "" Or InStr(Artikelliste(intAllgCount).AllergeneInfo, ComboBox_Allergiker1.Text) = 0) And (ComboBox_Allergiker2.Text = "" Or InStr(Artikelliste(intAllgCount).AllergeneInfo, ComboBox_Allergiker2.Text) = 0) And Artikelliste(intAllgCount).AllergeneInfo <> "" Then
                ListBox_Allergiker.Items.Add(Artikelliste(intAllgCount).Artikelbezeichnung)
            End If
        Next
    End Sub

    Private Sub Button_BarcodeSchliessen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_BarcodeSchliessen.Click
        Panel_Barcode.Visible = False
    End Sub

    ''' <summary>
    ''' Looks up a scanned code when Enter arrives, which is the key that ends the scan. A match is
    ''' booked at once. A failed lookup clears the box and asks for another scan, keeping the panel
    ''' open.
    ''' </summary>
    Private Sub textbox_Barcode_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles textbox_Barcode.KeyUp
        Dim intArtCount As Integer
        Dim intGefundenerArtikel As Integer
        Dim intFrischerIndex As Integer
        intGefundenerArtikel = 0
        If e.KeyCode = Keys.Enter Then
            For intArtCount = 1 To MaxArtikelAnzahlLoaded
                ' A non-empty scan matches if it equals an article's EAN or its Artikelnummer
                ' exactly. The first match in list order wins.
                If textbox_Barcode.Text <> "" And (textbox_Barcode.Text = Artikelliste(intArtCount).EAN Or textbox_Barcode.Text = Artikelliste(intArtCount).Artikelnummer) Then
                    intGefundenerArtikel = intArtCount
                    textbox_Barcode.Text = ""
                    Exit For 'Artikel gefunden
                End If
            Next
            If intGefundenerArtikel = 0 Then
                Label8.Text = "nicht gefunden - nochmal scannen"
                textbox_Barcode.Text = ""
                textbox_Barcode.Focus()
                Exit Sub 'artikel nicht gefunden
            End If
            ' The article number and name are kept in shared fields, which the booking calls and
            ' the title below use.
            AktuelleArtikelnummer = Artikelliste(intGefundenerArtikel).Artikelnummer
            AktuelleArtikelbezeichnung = Artikelliste(intGefundenerArtikel).Artikelbezeichnung
            ' Modifier articles are booked as a follow-up to the active booking with quantity 1.
            ' Other articles are booked as a new row.
            If Artikelliste(intGefundenerArtikel).Modifikator = True Then
                BucheFolgeArtikel(AktuelleArtikelnummer, 1, AktiveBuchungsID, "", intGefundenerArtikel)
                lbl_Titel.Text = TischArtikelListe(AktiveBuchungsID).Bezeichnung & " - " & AktuelleArtikelbezeichnung
                AktualisiereBuchungsListBox()
                intFrischerIndex = intGefundenerArtikel
            Else
                Bucheartikel(intGefundenerArtikel, 1, -1)
                AktualisiereBuchungsListBox()
                intFrischerIndex = intGefundenerArtikel
            End If
            ' After booking, the follow-up choices open for articles that offer them, unless the
            ' article is itself only a follow-up article.
            If intFrischerIndex <> 0 And Artikelliste(intFrischerIndex).FolgeartikelOpt <> "" And Artikelliste(intFrischerIndex).NurFolgeArtikel = False Then
                ZeigeFolgeArtikel(AktiveBuchungsID, intFrischerIndex)
            End If
        End If



    End Sub

    Private Sub textbox_Barcode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textbox_Barcode.TextChanged

    End Sub

    ''' <summary>
    ''' Resets and shows the barcode panel and gives the text box focus, so the scanned characters
    ''' and the closing Enter reach textbox_Barcode_KeyUp.
    ''' </summary>
    Public Sub StarteBarCodeEingabe()
        textbox_Barcode.Text = ""
        Label8.Text = "Scannen Sie jetzt den Barcode"
        Panel_Barcode.Height = 600
        Panel_Barcode.Top = 276
        Panel_Barcode.Left = 0
        Panel_Barcode.Visible = True
        textbox_Barcode.Focus()
    End Sub

    ''' <summary>
    ''' With alternative navigation, NavigationsSeiten acts as a stack of page numbers and
    ''' NavigationsTiefe is its top. From pages 1, 4, 7 at depth 2, going back clears slot 2 and
    ''' shows page 4. Reaching depth 0 resets the stack to 501 slots with page 1 as the root.
    ''' Otherwise going back always returns to page 1.
    ''' </summary>
    Private Sub btn_zurueck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_zurueck.Click
        If ProgrammSettings.AlternativeNavigation = True Then
            If NavigationsTiefe > 0 Then
                NavigationsSeiten(NavigationsTiefe) = 0
                NavigationsTiefe = NavigationsTiefe - 1
            End If
            If NavigationsTiefe = 0 Then
                ReDim NavigationsSeiten(500)
                NavigationsSeiten(0) = 1
            End If
            ZeigeTouchScreenTasten(NavigationsSeiten(NavigationsTiefe)) 'Touchscreentasten anzeigen, als wären wir aktuell auf der letzten
        Else
            ZeigeTouchScreenTasten(1) 'Touchscreentasten wieder anzeigen.
        End If
    End Sub
    ''' <summary>
    ''' Turns the editing buttons back on and lays the article list over the touch keys, 20 pixels
    ''' taller, in place of the seat panel.
    ''' </summary>
    Private Sub btn_Artikelliste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Artikelliste.Click
        btn_modifikation.Enabled = True
        btn_Storno.Enabled = True
        btn_Plus.Enabled = True
        ListBox_Buchung.Enabled = True
        Panel_Sitzplatz.Visible = False
        ListBox_Artikel.Top = Panel_Touchtasten.Top
        ListBox_Artikel.Left = Panel_Touchtasten.Left
        ListBox_Artikel.Width = Panel_Touchtasten.Width
        ListBox_Artikel.Height = Panel_Touchtasten.Height + 20
        ListBox_Artikel.Visible = True
    End Sub

    ''' <summary>
    ''' Opens the split view, after hiding the seat panel and the article list that may cover it.
    ''' </summary>
    Private Sub btn_tischsplitten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_tischsplitten.Click
        Dim intCountSplitt As Integer
        Dim blnMinMenge As Boolean
        Panel_Sitzplatz.Visible = False
        ListBox_Artikel.Visible = False
        blnMinMenge = False
        ' Every loaded slot is checked; the split view opens only if one of them has a non-zero
        ' quantity.
        For intCountSplitt = 1 To MaxArtikelAufTischLoaded
            If TischArtikelListe(intCountSplitt).Menge <> 0 Then
                blnMinMenge = True
                Exit For
            End If
        Next
        If blnMinMenge = True Then ShowTischSplitt()

    End Sub


    Private Sub TextBox_Zusatztext_GiveFeedback(ByVal sender As System.Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs) Handles TextBox_Zusatztext.GiveFeedback

    End Sub

    Private Sub TextBox_Zusatztext_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_Zusatztext.GotFocus

    End Sub

    ''' <summary>
    ''' Touch input has no keyboard, so a tap on the extra-text box brings up the on-screen one.
    ''' </summary>
    Private Sub TextBox_Zusatztext_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TextBox_Zusatztext.MouseClick
        ZeigeOnScreenTastatur()
    End Sub

    Private Sub TextBox_Zusatztext_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox_Zusatztext.TextChanged

    End Sub

    Private Sub ComboBox_Gangfolge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Gangfolge.Click
        ComboBox_Gangfolge.DroppedDown = True
    End Sub

    Private Sub ComboBox_Gangfolge_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Gangfolge.SelectedIndexChanged

    End Sub

    Private Sub ComboBox_Sitzplatz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Sitzplatz.Click
        ComboBox_Sitzplatz.DroppedDown = True
    End Sub

    Private Sub ComboBox_Sitzplatz_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Sitzplatz.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Drawing starts only with the left button. lastPoint anchors the first stroke segment.
    ''' </summary>
    Private Sub PictureBox_Handschriftlich_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PictureBox_Handschriftlich.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            pdraw = True
            lastPoint = e.Location
        End If
    End Sub

    ''' <summary>
    ''' Each move paints a filled circle of width w centred on the previous point, then a line to
    ''' the new point, so the joints between segments look round. With w = 6 the circle starts 3
    ''' pixels left of and above lastPoint. Drawing goes into the image itself, and Refresh shows
    ''' it.
    ''' </summary>
    Private Sub PictureBox_Handschriftlich_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PictureBox_Handschriftlich.MouseMove
        If pdraw AndAlso (e.Location <> lastPoint) Then
            Using g As Graphics = Graphics.FromImage(PictureBox_Handschriftlich.Image)
                Using Pinsel As New SolidBrush(cl), Stift As New Pen(cl, w)
                    g.FillEllipse(Pinsel, lastPoint.X - w \ 2, lastPoint.Y - w \ 2, w, w)
                    g.DrawLine(Stift, lastPoint, e.Location)
                End Using
                lastPoint = e.Location
            End Using
            PictureBox_Handschriftlich.Refresh()
        End If
    End Sub

    Private Sub PictureBox_Handschriftlich_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PictureBox_Handschriftlich.MouseUp
        pdraw = False
    End Sub

    ''' <summary>
    ''' Throws the drawing away by loading a new white image before the panel hides.
    ''' </summary>
    Private Sub btn_abbrechenHandschriftlich_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_abbrechenHandschriftlich.Click
        PictureBox_Handschriftlich.Image = My.Resources.weiss1280x730
        PictureBox_Handschriftlich.Refresh()
        Panel_handschriftlich.Visible = False
    End Sub

    ''' <summary>
    ''' Sends the drawing as a JPEG in Base64 inside one pipe-separated CMD_PICTURE message that
    ''' carries the device, table and booking IDs. Refresh paints the disabled form and wait cursor
    ''' before the blocking send.
    ''' </summary>
    Private Sub btn_Speichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Speichern.Click
        Dim strResult As String
        Dim bmp As Bitmap
        Dim ByteBild As Byte()
        Dim memBild As MemoryStream
        Dim BildSenden As String
        Dim bildName As String
        Me.Enabled = False
        Cursor.Current = Cursors.WaitCursor
        Me.Refresh()
        bmp = PictureBox_Handschriftlich.Image
        memBild = New System.IO.MemoryStream
        bmp.Save(memBild, System.Drawing.Imaging.ImageFormat.Jpeg)
        ByteBild = memBild.ToArray()
        BildSenden = Convert.ToBase64String(ByteBild)

        strResult = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_PICTURE|TABLE=" & Tischnummer.ToString & "|VALUE=" & AktiveBuchungsID.ToString & "|DATA=" & BildSenden & "|#")
        ' "COMFEHLER" marks a failed connection. Any other reply is parsed into Empfangsdaten and
        ' checked with IstOk.
        If strResult = "COMFEHLER" Then
            MsgBox(GlobalCommError)
        Else
            EmpfangeneDatenAufteilen(strResult)
            If Not Empfangsdaten.IstOk Then
                MsgBox(Empfangsdaten.Fehlermeldung)
            End If
            ' The image name is derived from table and booking ID. For table 12 and booking 5 it
            ' is "B12_5". It is stored only when the register accepted the picture.
            bildName = "B" & Tischnummer.ToString & "_" & AktiveBuchungsID.ToString
            If Empfangsdaten.IstOk Then TischArtikelListe(AktiveBuchungsID).HandschriftlichBildName = bildName
            AktualisiereBuchungsListBox()
        End If
        ' The panel closes and the form comes back on every path, including after errors. The next
        ' opening starts from a new blank image.
        Panel_handschriftlich.Visible = False
        HandschriftAktiv = False
        Me.Enabled = True
        Cursor.Current = Cursors.Default
    End Sub

End Class
