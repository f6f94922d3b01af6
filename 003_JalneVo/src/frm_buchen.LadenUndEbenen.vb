' Runs the booking form's lifecycle and its touch-key grid. Loading resets the booking state,
' fills the level buttons and the key grid, and then either offers seat selection or re-enters a
' table split. The level buttons redraw the grid for another menu level. Finish sends the table
' and Cancel unlocks it. Both close the form only when that call returns an empty error text, and
' then re-enable the table overview form; closing hides the side panels so the next opening starts
' from the plain booking view.
Partial Public Class frm_buchen
    Inherits System.Windows.Forms.Form

    Private Sub btn_abbrechen_Click(sender As Object, e As EventArgs) Handles btn_abbrechen.Click

        Dim Fehlertext As String

        Refresh()
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Tisch entsperren
        Fehlertext = SperreTisch(Tischnummer, "0")
        If Fehlertext <> "" Then
            MsgBox(GlobalCommError)
            Windows.Forms.Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Close()
        frm_Tischuebersicht.Enabled = True

    End Sub

    Private Sub btn_fertig_Click(sender As Object, e As EventArgs) Handles btn_fertig.Click

        ' Sendet die Bestellung 
        Dim Fehlertext As String

        Refresh()
        ' The form is disabled while the order is sent so nothing else can be booked meanwhile;
        ' both the failure path and the success path enable it again.
        Enabled = False
        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        btn_modifikation.Text = "Änderung"

        Fehlertext = SendTable(Tischnummer)
        If Fehlertext <> "" Then
            MsgBox(GlobalCommError)
            Windows.Forms.Cursor.Current = Cursors.Default
            Enabled = True
            Exit Sub
        End If

        Enabled = True

        Close()
        frm_Tischuebersicht.Enabled = True

    End Sub

    Private Sub frm_buchen_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        btn_focus.Focus()

    End Sub

    Private Sub frm_buchen_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Resets panels and controls so the form reopens in its plain booking state.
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

    Private Sub frm_buchen_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Prüfen ob Display die richtige Bildschirmauflösung hat
        Dim ScreenSize As Size = SystemInformation.PrimaryMonitorSize
        ' Any screen size other than 720 wide by 1280 high switches the form and the global flags
        ' into demo mode, which disables the ohne and mit buttons below.
        If ScreenSize.Height <> 1280 Or ScreenSize.Width <> 720 Then
            Bildschirmaufloesungfalsch = True
            Demomodus = True
            GlobalDemomodus = True
        End If

        ' On form load
        lastPoint.X = 0 ' Null your locations
        lastPoint.Y = 0
        pdraw = False ' Stop drawing
        btn_modifikation.Width = 181
        btn_Storno.Visible = True
        If Demomodus Then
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

        If ProgrammSettings.AlternativeNavigation Then
            ' Navigation stack with 501 slots, starting at page 1 on depth 0.
            ReDim NavigationsSeiten(500)
            NavigationsSeiten(0) = 1
            NavigationsTiefe = 0
        End If
        If ProgrammSettings.Handelskassenmodus Then btn_modifikation.Text = "Barcode"
        ZeigeAlsNaechstesArtikelInformation = False
        ' Kept disabled until the setup below finishes at the end of this method.
        Enabled = False
        AktuellePreisebene = HappyHourPreisEbene
        AktuellePDAEbene = 1
        Listenansicht = False
        Tischteilungsflag = 0
        AktuelleArtikelnummer = ""
        AktiveBuchungsID = 0
        AlleUnterTischeZeigen = False
        ZeigeTitel("")
        ' Each level button shows the name of the PDA level mapped to its position by MenueEbenen;
        ' the click handlers pass that same mapped number to ZeigeTouchScreenTasten.
        btn_Ebene1.Text = PDAEbenen(MenueEbenen(1)).EbeneName
        btn_Ebene2.Text = PDAEbenen(MenueEbenen(2)).EbeneName
        btn_Ebene3.Text = PDAEbenen(MenueEbenen(3)).EbeneName
        btn_Ebene4.Text = PDAEbenen(MenueEbenen(4)).EbeneName
        ZeigeTouchScreenTasten(1)
        AktualisiereBuchungsListBox()
        AktualisiereArtikelListBox()
        ' A zero re-entry flag means a fresh booking, so seat selection is offered; otherwise the
        ' flag is cleared below and the split view opens instead, with level buttons 1 and 2
        ' hidden.
        If TischSplittWiedereinstieg = 0 Then
            ZeigeSitzPlatzAuswahl(True)
        End If

        btn_Storno.Text = "Storno"
        btn_modifikation.Text = "Änderung"

        ' A non-zero price level is shown in the title as Happy Hour.
        If AktuellePreisebene <> 0 Then
            ZeigeTitel("Happy Hour: " & Preisebenen(AktuellePreisebene).Bezeichnung)
        End If
        If TischSplittWiedereinstieg <> 0 Then
            TischSplittWiedereinstieg = 0
            btn_Ebene1.Visible = False
            btn_Ebene2.Visible = False
            ShowTischSplitt()
        Else
            btn_Ebene1.Visible = True
            btn_Ebene2.Visible = True
        End If

        Enabled = True

        Windows.Forms.Cursor.Current = Cursors.Default
        btn_focus.Focus()

    End Sub

    Public Sub ZeigeTouchScreenTasten(ByVal Ebene As Integer)

        Dim TasteIstGültig As Boolean
        Dim CurrentKey As Integer
        Dim Taste As System.Windows.Forms.Control

        btn_focus.Focus()

        btn_modifikation.Width = 181
        btn_Storno.Visible = True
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

        ' Level 0 only resets the panels; the keys keep their old labels and AktuellePDAEbene is
        ' left unchanged.
        If Ebene = 0 Then Exit Sub

        btn_modifikation.Text = "Änderung " & AktuelleArtikelbezeichnung

        AktuellePDAEbene = Ebene
        ' Each level owns 18 entries of PDAFlexXTasten. The counter runs downward, so the first
        ' qualifying control gets the highest entry: for level 2 the base is 18, the first control
        ' gets entry 36, the next 35, and so on. The mapping therefore depends on the order of
        ' Panel_Touchtasten.Controls.
        Dim AnfangTasteCounter As Integer = (Ebene - 1) * 18
        Dim TasteCounter As Integer = 18

        ' Alle Touchscreentasten eichhochheben
        For Each Taste In Panel_Touchtasten.Controls
            ' Only controls with a non-empty Tag that contains no "T" count as grid keys and use
            ' up an entry.
            If Taste.Tag <> "" And InStr(Taste.Tag, "T") = 0 Then
                Taste.Text = PDAFlexXTasten(AnfangTasteCounter + TasteCounter).Tastenbeschriftung

                '........................
                ' Farben
                '........................

                ' wenn keine Farbe hinterlegt, dann weiß
                If PDAFlexXTasten(AnfangTasteCounter + TasteCounter).Farbe = Nothing Then
                    Taste.BackColor = Color.White
                    Taste.Visible = True
                Else
                    Taste.BackColor = PDAFlexXTasten(AnfangTasteCounter + TasteCounter).Farbe
                    Taste.Visible = True
                End If
                ' ....................................

                TasteIstGültig = False
                If Not PDAFlexXTasten(AnfangTasteCounter + TasteCounter).nurManager Then
                    TasteIstGültig = True
                Else
                    TasteIstGültig = False
                End If
                ' Manager-only keys stay disabled unless the operator has manager rights, which
                ' enables every key.
                If PDABediener.ManagerRecht = True Then TasteIstGültig = True

                Taste.Height = 88
                Taste.Width = 360
                Taste.Font = New Font("Tahoma", 18, FontStyle.Regular)
                If PDAFlexXTasten(AnfangTasteCounter + TasteCounter).DoppeltGrosseTasten Then
                    Taste.Height = 176
                Else
                    ' For a normal key, height drops to 0 when the entry two positions lower is
                    ' double height. With TasteCounter at 2 or below, the Else belongs to the
                    ' skipped inner If, so the key keeps the 88 set above.
                    If TasteCounter > 2 Then If PDAFlexXTasten(AnfangTasteCounter + TasteCounter - 2).DoppeltGrosseTasten Then Taste.Height = 0 Else Taste.Height = 88
                End If
                If PDAFlexXTasten(AnfangTasteCounter + TasteCounter).Funktionsunterart = "Textfeld" Then
                    Taste.Font = New Font("Tahoma", 18, FontStyle.Bold)
                    Taste.BackColor = Color.White
                    Taste.Width = 720
                    Taste.Update()
                    Taste.Refresh()
                End If
                ' A key whose entry one position lower is a text field gets width 0; that text
                ' field is 720 wide, twice a normal key.
                If TasteCounter > 1 Then If PDAFlexXTasten(AnfangTasteCounter + TasteCounter - 1).Funktionsunterart = "Textfeld" Then Taste.Width = 0
                Taste.Enabled = TasteIstGültig
                TasteCounter -= 1
            End If
        Next

    End Sub

    Private Sub btn_Ebene1_Click(sender As Object, e As EventArgs) Handles btn_Ebene1.Click
        ZeigeTouchScreenTasten(MenueEbenen(1))
    End Sub

    Private Sub btn_Ebene2_Click(sender As Object, e As EventArgs) Handles btn_Ebene2.Click
        ZeigeTouchScreenTasten(MenueEbenen(2))
    End Sub

    Private Sub btn_Ebene3_Click(sender As Object, e As EventArgs) Handles btn_Ebene3.Click
        ZeigeTouchScreenTasten(MenueEbenen(3))
    End Sub

    Private Sub btn_Ebene4_Click(sender As Object, e As EventArgs) Handles btn_Ebene4.Click
        ZeigeTouchScreenTasten(MenueEbenen(4))
    End Sub

End Class
