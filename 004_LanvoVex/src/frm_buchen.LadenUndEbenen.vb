' Runs the booking form's lifecycle and its touch-key grid. Loading resets the shared booking
' state, labels the four level buttons through MenueEbenen and PDAEbenen, fills the grid with
' level 1, and then shows either the seat selection or, when TischSplittWiedereinstieg is set, the
' table split. The level buttons refill the grid with the level mapped to them. Cancel releases
' the table with SperreTisch and "0", and finish sends it with SendTable. Either one closes the
' form and re-enables the table overview only when the call returns an empty string; otherwise it
' shows GlobalCommError and leaves the form open.
Partial Public Class frm_buchen
    Inherits System.Windows.Forms.Form


#Region "Form Events"

    Private Sub btn_abbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_abbrechen.Click
        Dim ergebnis As String
        Me.Refresh()
        Cursor.Current = Cursors.WaitCursor
        ergebnis = mdl_AllgemeineFunktionen.SperreTisch(mdl_Hauptmodul.Tischnummer, "0")

        ' Any non-empty result counts as a failure, so the form stays open for another try and
        ' only the cursor is reset.
        If ergebnis <> "" Then
            MsgBox(mdl_Hauptmodul.GlobalCommError)
            Cursor.Current = Cursors.Default
        Else
            Me.Close()
            My.Forms.frm_Tischuebersicht.Enabled = True
        End If
    End Sub

    Private Sub btn_fertig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_fertig.Click
        Dim ergebnis As String
        Me.Refresh()
        Cursor.Current = Cursors.WaitCursor
        btn_modifikation.Text = "Änderung"
        ergebnis = mdl_AllgemeineFunktionen.SendTable(mdl_Hauptmodul.Tischnummer)

        If ergebnis <> "" Then
            MsgBox(mdl_Hauptmodul.GlobalCommError)
            Cursor.Current = Cursors.Default
        Else
            Me.Close()
            My.Forms.frm_Tischuebersicht.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Puts the panels and buttons back into their plain booking state as the form closes.
    ''' </summary>
    Private Sub frm_buchen_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Panel_Aenderungen.Visible = False
        ListBox_Buchung.Enabled = True
        Panel_Splitt.Visible = False
        btn_modifikation.Enabled = True
        btn_Storno.Enabled = True
        btn_Plus.Enabled = True
        Panel_Sitzplatz.Visible = False
        Panel_Allergiker.Visible = False
        ListBox_Artikel.Visible = False
    End Sub

    Private Sub frm_buchen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' In demo mode the "mit" and "ohne" buttons are disabled and their text is marked.
        If Demomodus = True Then
            btn_ohne.Enabled = False
            btn_ohne.Text = "ohne (Demo)"
            btn_mit.Enabled = False
            btn_mit.Text = "mit (Demo)"
        Else
            btn_ohne.Enabled = True
            btn_ohne.Text = "ohne"
            btn_mit.Enabled = True
            btn_mit.Text = "mit"
        End If
        If ProgrammSettings.AlternativeNavigation = True Then
            ' ReDim gives 501 page slots; the navigation starts on page 1 at depth 0.
            ReDim NavigationsSeiten(500)
            NavigationsSeiten(0) = 1
            NavigationsTiefe = 0
        End If
        If ProgrammSettings.Handelskassenmodus = True Then
            btn_modifikation.Text = "Barcode"
        End If
        ZeigeAlsNaechstesArtikelInformation = False
        ' The form stays disabled until setup finishes, so no input arrives while the lists and
        ' keys are being built.
        Me.Enabled = False
        ' A non-zero happy-hour level becomes the active price level, and its name is shown in the
        ' title further down.
        AktuellePreisebene = HappyHourPreisEbene
        AktuellePDAEbene = 1
        Listenansicht = False
        Tischteilungsflag = 0
        AktuelleArtikelnummer = ""
        AktiveBuchungsID = 0
        AlleUnterTischeZeigen = False
        ZeigeTitel("")

        ' aufbau der Tasten mit Menueebenen
        btn_Ebene1.Text = PDAEbenen(MenueEbenen(1)).EbeneName
        ' MenueEbenen maps button positions 1 to 4 to indexes in PDAEbenen; the click handlers
        ' below use the same mapping.
        btn_Ebene2.Text = PDAEbenen(MenueEbenen(2)).EbeneName
        btn_Ebene3.Text = PDAEbenen(MenueEbenen(3)).EbeneName
        btn_Ebene4.Text = PDAEbenen(MenueEbenen(4)).EbeneName

        ZeigeTouchScreenTasten(1)
        AktualisiereBuchungsListBox()
        AktualisiereArtikelListBox()
        ' On a split re-entry the seat selection is skipped, the flag is cleared and the split
        ' view opens instead.
        If TischSplittWiedereinstieg = 0 Then ZeigeSitzPlatzAuswahl(True)
        btn_Storno.Text = "Storno"
        btn_modifikation.Text = ("Änderung")
        If AktuellePreisebene <> 0 Then ZeigeTitel("Happy Hour: " + Preisebenen(AktuellePreisebene).Bezeichnung)
        If TischSplittWiedereinstieg <> 0 Then
            TischSplittWiedereinstieg = 0
            ShowTischSplitt()
        End If
        Me.Enabled = True
        Cursor.Current = Cursors.Default
        warte(0.1)
    End Sub

#End Region

    ' The key fonts are made once and shared by all keys, not made anew on every refresh.
    Private TastenSchrift As New Font("Tahoma", 20, FontStyle.Regular)
    ''' <summary>
    ''' Bold variant given to keys whose subtype is "Textfeld".
    ''' </summary>
    Private TextfeldSchrift As New Font("Tahoma", 20, FontStyle.Bold)

    ''' <summary>
    ''' Level 0 only resets the panels. For level n, the keys use slots (n-1)*18+1 to (n-1)*18+18 of
    ''' PDAFlexXTasten. These slots are handed out in descending order, following the order of
    ''' Panel_Touchtasten.Controls. For example, level 2 gives offset 18: the first tagged control
    ''' gets slot 36, the next gets slot 35, and so on.
    ''' </summary>
    Public Sub ZeigeTouchScreenTasten(ByVal Ebene As Integer)
        Dim FunktionAusfuehren As Boolean
        Dim IndexOffset As Integer
        Dim Reihe As Integer
        ' Neu nach Überarbeitung 06.06.07
        Panel_Touchtasten.Visible = True
        btn_modifikation.Enabled = True
        btn_Storno.Enabled = True
        btn_Plus.Enabled = True
        ListBox_Buchung.Enabled = True
        Panel_Sitzplatz.Visible = False
        Panel_Aenderungen.Visible = False
        Panel_Allergiker.Visible = False
        Panel_Splitt.Visible = False
        ListBox_Artikel.Visible = False

        'umbruch Bestellung
        If Ebene = 0 Then Exit Sub
        btn_modifikation.Text = "Änderung " + AktuelleArtikelbezeichnung
        AktuellePDAEbene = Ebene
        IndexOffset = (Ebene - 1) * 18
        Reihe = 18
        ' Tasten durchlaufen

        For Each ctlControl As System.Windows.Forms.Control In Panel_Touchtasten.Controls
            ' Controls with an empty Tag or a Tag containing "T" are left alone and use up no
            ' slot.
            If (ctlControl.Tag <> "" And InStr(ctlControl.Tag, "T") = 0) Then
                ctlControl.Text = PDAFlexXTasten(IndexOffset + Reihe).Tastenbeschriftung
                If PDAFlexXTasten(IndexOffset + Reihe).Farbe = Nothing Then
                    ctlControl.BackColor = Color.White
                    ctlControl.Visible = True
                Else
                    ctlControl.BackColor = PDAFlexXTasten(IndexOffset + Reihe).Farbe
                    ctlControl.Visible = True
                End If
                ' A key is enabled unless it is manager-only, and a user with manager rights can
                ' use every key.
                If PDAFlexXTasten(IndexOffset + Reihe).nurManager = False Then
                    FunktionAusfuehren = True
                Else
                    FunktionAusfuehren = False
                End If
                If PDABediener.ManagerRecht = True Then
                    FunktionAusfuehren = True
                End If
                ctlControl.Height = 80
                ctlControl.Width = 260
                ctlControl.Font = TastenSchrift
                ' A double key is 166 high. The control whose slot lies two below a double key
                ' gets height 0. For example, if slot 10 is double, the control for slot 8 is
                ' hidden. The check Reihe > 2 keeps the lookup inside this level's slots.
                If PDAFlexXTasten(IndexOffset + Reihe).DoppeltGrosseTasten Then
                    ctlControl.Height = 166 ' doppelte Höhe
                Else
                    If Reihe > 2 Then
                        If PDAFlexXTasten(IndexOffset + Reihe - 2).DoppeltGrosseTasten Then
                            ctlControl.Height = 0
                        Else
                            ctlControl.Height = 80

                        End If
                    End If
                End If
                ' A text-field key becomes 526 wide, bold and white.
                If PDAFlexXTasten(IndexOffset + Reihe).Funktionsunterart = "Textfeld" Then
                    ctlControl.Font = TextfeldSchrift
                    ctlControl.BackColor = Color.White
                    ctlControl.Width = 526
                    ctlControl.Update()
                    ctlControl.Refresh()
                End If
                ' The control whose slot lies one below a text field gets width 0. For example, if
                ' slot 5 is a text field, slot 4 disappears.
                If Reihe > 1 Then
                    If PDAFlexXTasten(IndexOffset + Reihe - 1).Funktionsunterart = "Textfeld" Then
                        ctlControl.Width = 0
                    End If
                End If
                ctlControl.Enabled = FunktionAusfuehren
                ' Moves to the next lower slot for the next tagged control.
                Reihe = Reihe - 1
            End If
        Next
    End Sub

#Region "Menueaufruf"

    ''' <summary>
    ''' Each level button passes its mapped level from MenueEbenen rather than its own position.
    ''' </summary>
    Private Sub btn_Ebene1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Ebene1.Click
        ZeigeTouchScreenTasten(MenueEbenen(1))
    End Sub

    Private Sub btn_Ebene2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Ebene2.Click
        ZeigeTouchScreenTasten(MenueEbenen(2))
    End Sub

    Private Sub btn_Ebene3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Ebene3.Click
        ZeigeTouchScreenTasten(MenueEbenen(3))
    End Sub

    Private Sub btn_Ebene4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Ebene4.Click
        ZeigeTouchScreenTasten(MenueEbenen(4))
    End Sub

#End Region

End Class
