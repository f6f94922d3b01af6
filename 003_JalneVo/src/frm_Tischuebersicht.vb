Public Class frm_Tischuebersicht

    Private TischnummerString As String = ""
    Private AktuellerTischplan As Integer = 1

    Dim BereitsInActivate As Boolean = False


    ''' <summary>
    ''' The refresh runs only on the first activation. The flag is never reset here, so returning
    ''' from the modal booking form does not reload the view a second time.
    ''' </summary>
    Private Sub frm_Tischuebersicht_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        If BereitsInActivate Then
            Exit Sub
        End If
        BereitsInActivate = True


        ' In retail mode the list was already filled in Load.
        If My.Settings.Handelskassenmodus Then
            Exit Sub
        End If

        RefreshTischAnsicht(sender, e)

    End Sub

    Private Sub frm_Tischuebersicht_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The timer is stopped first so that no ping runs while the form closes. The last views
        ' are then saved so the next Load restores them.
        KeepAliveTimer.Enabled = False
        My.Settings.LetzterGrafischerTischplan = LetzterGrafischerTischplan
        My.Settings.LetzterNumerischerTischplan = LetzterNumerischerTischplan
        My.Settings.Save()
    End Sub

    Private Sub frm_Tischuebersicht_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        LetzterGrafischerTischplan = My.Settings.LetzterGrafischerTischplan
        LetzterNumerischerTischplan = My.Settings.LetzterNumerischerTischplan


        txt_tischnummer.Text = ""

        If BatterieStand = 101 Then
            Demomodus = True
        Else
            Demomodus = False
        End If

        If Not TabletLizenzAufKasseVollversion Then

            lbl_Demoversion.Text = "Sie benötigen eine XPLORE III Lizenz und XPLORE III Hardware!" & Chr(13) & Chr(10) & "DEMOVERSION"
            lbl_Demoversion.Visible = True

            Demomodus = True
        Else
            lbl_Demoversion.Text = "Kassen- und Tabletlizenz gültig. "
            lbl_Demoversion.Visible = False

            Demomodus = False
        End If

        If Demomodus = True Then
            lbl_Demoversion.ForeColor = Color.Red
        Else
            lbl_Demoversion.ForeColor = Color.Black
        End If

        ' The plan bitmap size is taken from the picture box size set in the designer, before any
        ' change at run time.
        Global_Width = PictureBox1.Width
        Global_Height = PictureBox1.Height

        lbl_Titel.Text = PDABediener.Name & Chr(13) & Chr(10) & Now.ToString("dd.MM.yyyy HH:mm")
        Dim Tischname As Integer
        btn_plan1.Text = Tischplanname(1)
        btn_plan2.Text = Tischplanname(2)
        btn_plan3.Text = Tischplanname(3)
        btn_plan4.Text = Tischplanname(4)

        ' The timer ticks every 30 s. A tick sends a ping only when the last exchange is at least
        ' 10 s old.
        KeepAliveTimer.Interval = 30000
        KeepAliveTimer.Enabled = True
        'eingefügt 20160202
        If My.Settings.Handelskassenmodus Then
            Panel_TischNummer.Visible = False
            PictureBox1.Visible = False

            btn_plan1.Text = "Kunde Buchung 1"
            btn_plan2.Text = "Kunde Buchung 2"
            btn_plan3.Text = "Kunde Buchung 3"
            btn_plan4.Text = "Kunde Buchung 4"
            btn_Tischnamen.Text = "Kunde Buchung 5"
            btn_Stammgast.Text = "Kunde Buchung 6"
            btn_belegteTische.Text = "Kunde Buchung 7"
            btn_eigeneTische.Text = "Kunde Buchung 8"
            btn_Tischnummern.Text = "Kunde Buchung 9"

            btn_plan1.Width = Me.Width
            btn_plan2.Width = Me.Width
            btn_plan3.Width = Me.Width
            btn_plan4.Width = Me.Width
            btn_Tischnamen.Width = Me.Width
            btn_Stammgast.Width = Me.Width
            btn_belegteTische.Width = Me.Width
            btn_eigeneTische.Width = Me.Width
            btn_Tischnummern.Width = Me.Width

            TischAnsichtenAusblenden()
            Me.Enabled = False
            Cursor.Current = Cursors.WaitCursor
            Dim Err As String
            Err = LadeBelegteTischeTCP()
            If Err <> "" Then
                MsgBox(Err)
            End If
            ListBox_Tische.Visible = True
            ListBox_Tische.Items.Clear()

            Dim Tischsumme As String
            Tischsumme = ""
            For Tischname = 1 To 2000
                If Tischliste(Tischname).belegt Then
                    Tischsumme = Strings.Right("00000" & FormatNumber(Tischliste(Tischname).Summe, 2), 8)
                    ListBox_Tische.Items.Add(Tischname.ToString("0000") & " | " & Tischsumme & " | " & Tischliste(Tischname).Name)
                End If
            Next
            Me.Enabled = True
            Cursor.Current = Cursors.Default
            ProgrammSettings.ArtDerTischAnsicht = 4

        End If
        btn_focus.Focus()
    End Sub

    Private Sub btn_plan1_Click(sender As System.Object, e As System.EventArgs) Handles btn_plan1.Click
        Panel_TischNummer.Visible = False

        If My.Settings.Handelskassenmodus Then
            TischnummerString = "1"
            NummernEingabeZeigen()
            btn_oeffnen.PerformClick()
        Else
            ' The saved code for the graphical plan is 5 + plan number, here plan 1 gives 6.
            LetzterGrafischerTischplan = 6
            GrafischenTischplanAnzeigen(1)
        End If
    End Sub

    Private Sub btn_plan2_Click(sender As System.Object, e As System.EventArgs) Handles btn_plan2.Click
        Panel_TischNummer.Visible = False

        If My.Settings.Handelskassenmodus Then
            TischnummerString = "2"
            NummernEingabeZeigen()
            btn_oeffnen.PerformClick()
        Else
            LetzterGrafischerTischplan = 7
            GrafischenTischplanAnzeigen(2)
        End If
    End Sub

    Private Sub btn_plan3_Click(sender As System.Object, e As System.EventArgs) Handles btn_plan3.Click
        Panel_TischNummer.Visible = False

        If My.Settings.Handelskassenmodus Then
            TischnummerString = "3"
            NummernEingabeZeigen()
            btn_oeffnen.PerformClick()
        Else
            LetzterGrafischerTischplan = 8
            GrafischenTischplanAnzeigen(3)
        End If
    End Sub

    Private Sub btn_plan4_Click(sender As System.Object, e As System.EventArgs) Handles btn_plan4.Click
        Panel_TischNummer.Visible = False

        If My.Settings.Handelskassenmodus Then
            TischnummerString = "4"
            NummernEingabeZeigen()
            btn_oeffnen.PerformClick()
        Else
            LetzterGrafischerTischplan = 9
            GrafischenTischplanAnzeigen(4)
        End If
    End Sub


    Sub GrafischenTischplanAnzeigen(ByVal Plan As Integer)
        btn_focus.Focus()

        ' In retail mode the four plan buttons are booking buttons, so plans 1 to 4 are never
        ' drawn.
        If My.Settings.Handelskassenmodus And Plan < 5 Then
            Exit Sub
        End If

        TischAnsichtenAusblenden()
        btn_oeffnen.Enabled = False
        btn_Infobeleg.Enabled = False

        Cursor.Current = Cursors.WaitCursor

        ' TischAnsichtLight reuses the loaded plan elements, and TischAnsichtUltraLight reuses the
        ' cached occupancy data. btn_oeffnen_Click sets both to redraw without server calls after
        ' a booking.
        If Not TischAnsichtLight Then
            Dim Err As String
            Err = LoadTischplan(Plan)
            If Err <> "" Then
                MsgBox(Err)
                Me.Enabled = True
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        End If

        If Not TischAnsichtUltraLight Then
            Dim Err As String
            Err = LadeBelegteTischeTCP()
            If Err <> "" Then
                MsgBox(Err)
            End If
        End If

        PictureBox1.Width = Global_Width
        PictureBox1.Height = Global_Height
        PictureBox1.Visible = True

        Dim bmp As New Bitmap(Global_Width, Global_Height)
        ' The plan shown before is released once the new bitmap has replaced it.
        Dim AltesBild As Image = PictureBox1.Image
        PictureBox1.Image = bmp
        If AltesBild IsNot Nothing Then AltesBild.Dispose()
        Dim g As Graphics = Graphics.FromImage(PictureBox1.Image)
        g.Clear(Color.White)

        Dim Rot As Brush
        Rot = New SolidBrush(Color.Red)
        Dim Black As Brush
        Black = New SolidBrush(Color.Black)
        Dim pe As Pen = New Pen(Color.Black)
        Dim Schrift As New Font("Tahoma", 8, FontStyle.Regular)
        Dim i As Integer
        Dim Beschriftung As String = ""
        ' Coordinates are scaled in place, x by 1.4 and y by 1.5, only when the plan was just
        ' reloaded. With a light refresh the stored elements were scaled already and must not be
        ' scaled again. Example: links 100 and oben 100 become 140 and 150.
        If Not TischAnsichtLight Then
            ''ZOOM 150%
            For i = 1 To 200
                ' The hit test in PictureBox1_MouseDown reads these scaled values, so drawing and
                ' clicking always use the same rectangles.
                If TischplanElemente(i).Aktiv Then
                    TischplanElemente(i).links = TischplanElemente(i).links * 1.4
                    TischplanElemente(i).breite = TischplanElemente(i).breite * 1.4
                    TischplanElemente(i).oben = TischplanElemente(i).oben * 1.5
                    TischplanElemente(i).hoehe = TischplanElemente(i).hoehe * 1.5
                End If
            Next i
        End If

        Dim TischplanVorhanden As Boolean = False
        For i = 1 To 200
            If TischplanElemente(i).Aktiv Then
                TischplanVorhanden = True
                Dim obj As Brush = New SolidBrush(TischplanElemente(i).Color)
                ' An element with an image description gets no filled rectangle; the image or text
                ' image drawn below covers it instead.
                If TischplanElemente(i).BackgroundImageBeschreibung = "" Then
                    g.FillRectangle(obj, TischplanElemente(i).links, TischplanElemente(i).oben, TischplanElemente(i).breite, TischplanElemente(i).hoehe)
                End If
                ' Elements with table number 0 are decoration or navigation arrows. They get no
                ' border, no label, and cannot be selected as a table.
                If TischplanElemente(i).Tischnummer <> 0 Then
                    g.DrawRectangle(pe, TischplanElemente(i).links, TischplanElemente(i).oben, TischplanElemente(i).breite, TischplanElemente(i).hoehe)

                    Beschriftung = TischplanElemente(i).Tischnummer.ToString

                    ' A table name replaces the number as the label. A non-zero total is added on
                    ' a second line.
                    If Tischliste(TischplanElemente(i).Tischnummer).Name <> "" Then
                        Beschriftung = Tischliste(TischplanElemente(i).Tischnummer).Name
                    End If
                    If Tischliste(TischplanElemente(i).Tischnummer).Summe <> 0 Then
                        Beschriftung = Beschriftung & Chr(13) & Chr(10) & FormatNumber(Tischliste(TischplanElemente(i).Tischnummer).Summe, 2)
                    End If

                    g.DrawString(Beschriftung, Schrift, Black, TischplanElemente(i).links + 3, TischplanElemente(i).oben)
                End If

                If TischplanElemente(i).BackgroundImageBeschreibung <> "" Then

                    Select Case TischplanElemente(i).BackgroundImageBeschreibung
                        Case "PFEIL OBEN"
                            g.DrawImage(GetRessourceInThisSize(My.Resources.Pfeil_oben, TischplanElemente(i).breite, TischplanElemente(i).hoehe), TischplanElemente(i).links, TischplanElemente(i).oben)
                        Case "PFEIL UNTEN"
                            g.DrawImage(GetRessourceInThisSize(My.Resources.Pfeil_unten, TischplanElemente(i).breite, TischplanElemente(i).hoehe), TischplanElemente(i).links, TischplanElemente(i).oben)
                        Case "PFEIL LINKS"

                            g.DrawImage(GetRessourceInThisSize(My.Resources.Pfeil_links, TischplanElemente(i).breite, TischplanElemente(i).hoehe), TischplanElemente(i).links, TischplanElemente(i).oben)
                        Case "PFEIL RECHTS"
                            g.DrawImage(GetRessourceInThisSize(My.Resources.Pfeil_rechts, TischplanElemente(i).breite, TischplanElemente(i).hoehe), TischplanElemente(i).links, TischplanElemente(i).oben)

                        Case "PFLANZE1"
                            g.DrawImage(GetRessourceInThisSize(My.Resources.Pflanze1, TischplanElemente(i).breite, TischplanElemente(i).hoehe), TischplanElemente(i).links, TischplanElemente(i).oben)

                        Case "PFLANZE2"
                            g.DrawImage(GetRessourceInThisSize(My.Resources.Pflanze2, TischplanElemente(i).breite, TischplanElemente(i).hoehe), TischplanElemente(i).links, TischplanElemente(i).oben)

                        Case "PFLANZE3"
                            g.DrawImage(GetRessourceInThisSize(My.Resources.Pflanze3, TischplanElemente(i).breite, TischplanElemente(i).hoehe), TischplanElemente(i).links, TischplanElemente(i).oben)
                        Case Else

                            ' This bitmap only supplies a Graphics object for measuring. The text
                            ' is drawn on a bitmap sized to the measured text and then scaled into
                            ' the element's rectangle.
                            Dim ItemImage As New Bitmap(1200, 300)
                            Dim graphicsHandle As Graphics

                            graphicsHandle = Graphics.FromImage(ItemImage)
                            Dim _font As New Font("Tahoma", 60, FontStyle.Regular)

                            ' Nun kann der Text schon auf ein Bild gezeichnet
                            ' werden. Die Ziel-Grafik sollte sergfältig ausgewählt werden.
                            ' Für jede Grafik gibt es unterschiedliche
                            ' Druckeigenschaften.
                            Dim ImgSize As New SizeF

                            'Um die Größe der Grafik etwas anzupassen, ist es
                            'erforderlich, die Größe des Zeichen-Strings
                            'mit der Custom Font bereit herauszufinden. Dazu eigent
                            'sich die Funktion MeasureString.
                            ImgSize = graphicsHandle.MeasureString(TischplanElemente(i).BackgroundImageBeschreibung, _font)
                            graphicsHandle.Dispose()
                            ItemImage.Dispose()

                            'Nun kann ein neues Bild geladen werden.
                            Dim newItemImage As New Bitmap(CType(ImgSize.Width, Integer), CType(ImgSize.Height, Integer))


                            graphicsHandle = Graphics.FromImage(newItemImage)

                            'Hintergrund des Bildes weiß ausfüllen.
                            graphicsHandle.Clear(Color.White)

                            'Das Bild ist vorbereitet. Nun kann der Text darauf
                            'gezeichnet werden.

                            graphicsHandle.DrawString(TischplanElemente(i).BackgroundImageBeschreibung, _font, Black, 1.0F, 1.0F)
                            graphicsHandle.Dispose()
                            _font.Dispose()

                            Dim Skaliert As Image = GetRessourceInThisSize(newItemImage, TischplanElemente(i).breite, TischplanElemente(i).hoehe)
                            g.DrawImage(Skaliert, TischplanElemente(i).links, TischplanElemente(i).oben)
                            Skaliert.Dispose()
                            newItemImage.Dispose()

                    End Select

                End If

                obj.Dispose()
            End If
        Next i
        g.Dispose()
        Rot.Dispose()
        Black.Dispose()
        pe.Dispose()
        Schrift.Dispose()
        Me.Enabled = True
        Cursor.Current = Cursors.Default

        ' The view code for graphical plans is 5 + Plan, so plans 1 to 4 give 6 to 9. The arrow
        ' navigation in PictureBox1_MouseDown reverses this mapping.
        ' LetzterGrafischerTischplan keeps the plan shown for the arrows, as the lists overwrite ArtDerTischAnsicht.
        ProgrammSettings.ArtDerTischAnsicht = 5 + Plan
        LetzterGrafischerTischplan = 5 + Plan

        If Not TischplanVorhanden Then
            MessageBox.Show("Dieser Tischplan ist leer!", "Kein Tischplan vorhanden.", MessageBoxButtons.OK, MessageBoxIcon.None, MessageBoxDefaultButton.Button1)
        End If


    End Sub

    Private Sub PictureBox1_DoubleClick(sender As Object, e As System.EventArgs) Handles PictureBox1.DoubleClick

        ' MouseDown runs before DoubleClick and has already set Tischnummer and enabled the button
        ' for a table hit.
        If btn_oeffnen.Enabled And Tischnummer > 0 Then

            btn_oeffnen_Click(sender, e)
            Me.Enabled = True

        End If
    End Sub

    Private Sub PictureBox1_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        ' Touching the plan discards any digits already typed, so the keypad starts fresh
        ' afterwards.
        TischnummerString = ""

        ' Touches are ignored while a table is being opened.
        If BefindetSichInTischOeffnen Then
            Exit Sub ' eigebaut am 20190501 um Schwarzes NUZLUNSGSBild zu vermeiden
        End If

        ' In restaurant mode the button captions show a "T " prefix before the number; retail mode
        ' shows the bare number.
        Dim Tischpraefix As String = "T "
        If ProgrammSettings.Handelskassenmodus Then
            Tischpraefix = ""
        End If

        Dim i As Integer
        Dim mouseX As Integer = e.X
        Dim mouseY As Integer = e.Y

        btn_oeffnen.Enabled = False
        btn_Infobeleg.Enabled = False

        For i = 1 To 200
            If TischplanElemente(i).Aktiv Then
                ' Strict comparisons mean a point on an element's edge does not hit it. The first
                ' active element in index order that contains the point wins.
                If mouseX > TischplanElemente(i).links And mouseX < TischplanElemente(i).links + TischplanElemente(i).breite And _
                mouseY > TischplanElemente(i).oben And mouseY < TischplanElemente(i).hoehe + TischplanElemente(i).oben Then

                    Tischnummer = TischplanElemente(i).Tischnummer


                    If Tischnummer > 0 Then
                        btn_oeffnen.Text = Tischpraefix & Tischnummer.ToString & " öffnen"
                        btn_Infobeleg.Text = Tischpraefix & Tischnummer.ToString & " Infobeleg"
                        btn_oeffnen.Enabled = True
                        btn_Infobeleg.Enabled = True

                    Else
                        Select Case TischplanElemente(i).BackgroundImageBeschreibung
                            Case "PFEIL LINKS"
                                ' The left arrow goes to the previous plan, but only above plan 1.
                                ' Example: view code 8 (plan 3) leads to plan 2.
                                If LetzterGrafischerTischplan > 6 Then
                                    GrafischenTischplanAnzeigen(LetzterGrafischerTischplan - 5 - 1)
                                End If
                            Case "PFEIL RECHTS"
                                ' The right arrow goes to the next plan, but only below plan 4.
                                ' Example: view code 7 (plan 2) leads to plan 3.
                                If LetzterGrafischerTischplan < 9 Then
                                    GrafischenTischplanAnzeigen(LetzterGrafischerTischplan - 5 + 1)
                                End If
                            Case "PFEIL OBEN", "PFEIL UNTEN"
                                RefreshTischAnsicht(sender, e)
                        End Select

                    End If
                    Exit For
                End If
            End If
        Next i

    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As System.EventArgs) Handles PictureBox1.Click
    End Sub

    Private Sub KeepAliveTimer_Tick(sender As System.Object, e As System.EventArgs) Handles KeepAliveTimer.Tick
        ' Masking with Int32.MaxValue clears the sign bit, so the millisecond count stays
        ' non-negative after Environment.TickCount wraps past Int32.MaxValue.
        LetzteCommunikationEndMS = System.Environment.TickCount And (Int32.MaxValue) 'Read time in millisecond         
        LetzteCommunikationDauerMS = LetzteCommunikationEndMS - LetzteCommunikationStartMS

        ' The ping is skipped if the last exchange with the server ended less than 10000 ms ago.
        ' Example: start 5000 and end 17000 give a duration of 12000, so a ping is sent.
        If LetzteCommunikationDauerMS < 10000 Then
            Exit Sub
        End If
        ' The timer is stopped while TCPSenden blocks, so no further tick can start a second ping
        ' before this one returns. It is switched back on at the end of every path.
        KeepAliveTimer.Enabled = False

        ' The message has the form "#<GeraeteID>|CMD_KEEPALIVEPING|#". A result of "COMFEHLER" is
        ' treated as a failed connection.
        Dim ergebniss = TCPSenden("#" & ProgrammSettings.GeraeteID & "|CMD_KEEPALIVEPING|#")
        If ergebniss = "COMFEHLER" Then
            lbl_Titel.Text = GlobalCommError & Chr(13) & Chr(10) & Now.ToString("dd.MM.yyyy HH:mm")
            Panel_titel.BackColor = Color.Red
            lbl_Titel.BackColor = Color.Red

            ' frm_buchen is modal over this form, so its title bar also turns red or white to show
            ' the connection state while a table is open.
            If frm_buchen.Visible Then
                frm_buchen.Panel_Titel.BackColor = Color.Red
                frm_buchen.lbl_Titel.BackColor = Color.Red
            End If

        Else
            lbl_Titel.Text = PDABediener.Name & Chr(13) & Chr(10) & Now.ToString("dd.MM.yyyy HH:mm")
            Panel_titel.BackColor = Color.White
            lbl_Titel.BackColor = Color.White

            If frm_buchen.Visible Then
                frm_buchen.Panel_Titel.BackColor = Color.White
                frm_buchen.lbl_Titel.BackColor = Color.White
            End If

            'Nachricht vom Server abholen
            Empfangsdaten.VALUE = ""
            Empfangsdaten.VALUE = ErmittlePDAValue(ergebniss)


            ' The server value "1" makes the device beep twice; any other value gives no signal.
            If Trim(Empfangsdaten.VALUE) = "1" Then 'Symbol für neue Daten eingeben 
                Beep()
                warte(0.1)
                Beep()
            End If

        End If
        KeepAliveTimer.Enabled = True
    End Sub

    Private Sub btn_oeffnen_Click(sender As System.Object, e As System.EventArgs) Handles btn_oeffnen.Click
        ' The plain caption without a number means no table is chosen. NummernEingabeZeigen and
        ' TischAnsichtenAusblenden set this caption.
        If Trim(btn_oeffnen.Text) = "öffnen" Then
            Exit Sub 'eingebaut am 20180501
        End If

        ' This flag blocks the keypad, list selection and plan touches until opening ends. It is
        ' cleared again on both exits of this method.
        BefindetSichInTischOeffnen = True

        ' A battery level below 15 percent only warns; the table is still opened.
        If PruefeBatteriestand() < 15 Then
            MessageBox.Show("Achtung, der Akkustand hat bereits einen kritischen Wert erreicht. Sie sollten das Gerät umgehend an die Stromversorgung anschließen!",
                            "Akkustand bei " & GlobalBatStand.ToString & "%", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If


        Dim Err As String
        Dim Err2 As String
        Me.Enabled = False

        Cursor.Current = Cursors.WaitCursor


REPORT: Do
            Err = Opentable(Tischnummer)

            If Err <> "" Then
                MsgBox(Err)
                Me.Enabled = True
                Cursor.Current = Cursors.Default
                BefindetSichInTischOeffnen = False
                Exit Sub
            End If

            ' On a split re-entry where no articles were loaded, the table is unlocked instead of
            ' showing the booking form. The flag is then cleared, which ends the loop.
            If TischSplittWiedereinstieg <> 0 And MaxArtikelAufTischLoaded = 0 Then
                Err2 = SperreTisch(Tischnummer, False)
                If Err2 <> "" Then
                    MsgBox(Err2)
                End If
                TischSplittWiedereinstieg = 0
            Else
                ' The price level comes from the most recent server value in Empfangsdaten.VALUE.
                HappyHourPreisEbene = Empfangsdaten.VALUE
                frm_buchen.Enabled = True
                frm_buchen.ShowDialog()
            End If

            ' A non-zero split flag after the booking form closes reopens the same table from the
            ' top.
            If TischSplittWiedereinstieg Then
                GoTo REPORT
            End If
            Exit Do
        Loop


        btn_oeffnen.Enabled = False
        btn_Infobeleg.Enabled = False

        ' The cached total is updated locally, so the light refresh below shows the new sum
        ' without reloading from the server.
        Tischliste(Tischnummer).Summe = GlobalGesamtSumme

        ' After a table move, both the plan and the occupancy data are reloaded in full. Otherwise
        ' only the cached data is redrawn.
        If WarImUmsetzen Then
            TischAnsichtLight = False
            TischAnsichtUltraLight = False
            WarImUmsetzen = False
        Else
            TischAnsichtLight = True
            TischAnsichtUltraLight = True
        End If

        RefreshTischAnsicht(sender, e)

        ' Both light flags are reset so that any later view change loads from the server again.
        TischAnsichtLight = False
        TischAnsichtUltraLight = False

        TischnummerString = ""
        Tischnummer = 0
        NummernEingabeZeigen()
        Me.Enabled = True
        Cursor.Current = Cursors.Default
        BefindetSichInTischOeffnen = False

    End Sub

    Private Sub btn_Infobeleg_Click(sender As System.Object, e As System.EventArgs) Handles btn_Infobeleg.Click
        ' The plain caption without a number means no table is chosen, as in btn_oeffnen_Click.
        If Trim(btn_Infobeleg.Text) = "Infobeleg" Then
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        ' DoEvents lets the wait cursor appear before the blocking receipt print starts.
        Application.DoEvents()
        Dim Err As String
        Err = Infobelegdruck(Tischnummer, "", -1)
        If Err <> "" Then
            MsgBox(Err)
        End If

        TischnummerString = ""
        Tischnummer = 0
        NummernEingabeZeigen()
        Cursor.Current = Cursors.Default
    End Sub


    Public Sub TischAnsichtenAusblenden()

        ' The plain captions are what btn_oeffnen_Click, btn_ok_Click and btn_Infobeleg_Click check
        ' to ignore a click when no table is chosen, even though both buttons are left enabled.
        btn_oeffnen.Text = "öffnen"
        btn_oeffnen.Tag = ""
        btn_oeffnen.Enabled = False
        btn_Infobeleg.Text = "Infobeleg"
        btn_Infobeleg.Tag = ""
        btn_Infobeleg.Enabled = False

        btn_oeffnen.Enabled = True
        btn_Infobeleg.Enabled = True
    End Sub

    Public Sub RefreshTischAnsicht(ByVal sender As Object, ByVal e As System.EventArgs)
        If My.Settings.Handelskassenmodus Then
            ' Retail mode always shows the occupied-tables list, and it is saved as the last list
            ' view.
            LetzterNumerischerTischplan = 4 'BelegteTische

            TischAnsichtenAusblenden()
            Me.Enabled = False

            Cursor.Current = Cursors.WaitCursor
            Dim Err As String
            Err = LadeBelegteTischeTCP()
            If Err <> "" Then
                MsgBox(Err)
            End If
            ListBox_Tische.Visible = True
            ListBox_Tische.Items.Clear()

            Dim Tischsumme As String
            Tischsumme = ""
            For Tischname = 1 To 2000
                If Tischliste(Tischname).belegt Then
                    Tischsumme = Strings.Right("00000" & FormatNumber(Tischliste(Tischname).Summe, 2), 8)
                    ListBox_Tische.Items.Add(Tischname.ToString("0000") & " | " & Tischsumme & " | " & Tischliste(Tischname).Name)
                End If
            Next
            Me.Enabled = True
            Cursor.Current = Cursors.Default
            ProgrammSettings.ArtDerTischAnsicht = 4


        Else

            ' The keypad panel is hidden first, so it is shown again only when the last graphical
            ' view was the keypad (code 10).
            Panel_TischNummer.Visible = False

            ' LetzterGrafischerTischplan codes 6 to 9 stand for plans 1 to 4 and 10 for the
            ' keypad. Both the graphical view and the list view are replayed, so each panel
            ' returns to its last content.
            Select Case LetzterGrafischerTischplan
                Case 6
                    GrafischenTischplanAnzeigen(1)
                Case 7
                    GrafischenTischplanAnzeigen(2)
                Case 8
                    GrafischenTischplanAnzeigen(3)
                Case 9
                    GrafischenTischplanAnzeigen(4)
                Case 10
                    Panel_TischNummer.Visible = True
            End Select

            ' LetzterNumerischerTischplan codes 2 to 5 stand for table names, regular guests,
            ' occupied tables and own tables.
            Select Case LetzterNumerischerTischplan
                Case 2
                    btn_Tischnamen_Click(sender, e)
                Case 3
                    btn_Stammgast_Click(sender, e)
                Case 4
                    btn_belegteTische_Click(sender, e)
                Case 5
                    btn_eigeneTische_Click(sender, e)
            End Select

        End If

    End Sub
    Private Sub btn_Tischnamen_Click(sender As System.Object, e As System.EventArgs) Handles btn_Tischnamen.Click

        If My.Settings.Handelskassenmodus Then

            ' In retail mode each view button opens a fixed table number. NummernEingabeZeigen
            ' must run first so btn_oeffnen is enabled and carries a numbered caption, otherwise
            ' the click handler returns at once.
            TischnummerString = "5"
            NummernEingabeZeigen()
            btn_oeffnen.PerformClick()
        Else
            LetzterNumerischerTischplan = 2 'Tischnamen

            TischAnsichtenAusblenden()
            Me.Enabled = False

            Cursor.Current = Cursors.WaitCursor
            Dim Err As String
            Err = LadeAlleTischNamenTCP()
            If Err <> "" Then
                MsgBox(Err)
            End If

            Dim Tischsumme As String
            Tischsumme = ""
            ListBox_Tische.Items.Clear()
            For Tischname = 1 To 2000
                If Trim(Tischliste(Tischname).Name) <> "" Then
                    ' The total is padded with zeros to 8 characters. Example: 12.5 becomes
                    ' "12.50", then "0000012.50", then "00012.50". The row begins with the
                    ' four-digit table number, which ListBox_Tische_SelectedIndexChanged reads
                    ' back.
                    Tischsumme = Strings.Right("00000" & FormatNumber(Tischliste(Tischname).Summe, 2), 8)
                    ListBox_Tische.Items.Add(Tischname.ToString("0000") & " | " & Tischsumme & " | " & Tischliste(Tischname).Name)
                End If
            Next
            Me.Enabled = True
            Cursor.Current = Cursors.Default
            ProgrammSettings.ArtDerTischAnsicht = 2
        End If


    End Sub

    Private Sub btn_Stammgast_Click(sender As System.Object, e As System.EventArgs) Handles btn_Stammgast.Click

        If My.Settings.Handelskassenmodus Then

            TischnummerString = "6"
            NummernEingabeZeigen()
            btn_oeffnen.PerformClick()
        Else

            LetzterNumerischerTischplan = 3 'Stammgaeste

            TischAnsichtenAusblenden()

            Cursor.Current = Cursors.WaitCursor
            Dim Err As String
            Err = LadeAlleStammgaesteTCP()
            If Err <> "" Then
                MsgBox(Err)
            End If
            ListBox_Tische.Visible = True
            ListBox_Tische.Items.Clear()

            Dim Tischsumme As String
            Tischsumme = ""

            For Tischname = 1 To 2000
                If Trim(Tischliste(Tischname).Name) <> "" Then
                    Tischsumme = Strings.Right("00000" & FormatNumber(Tischliste(Tischname).Summe, 2), 8)
                    ListBox_Tische.Items.Add(Tischname.ToString("0000") & " | " & Tischsumme & " | " & Tischliste(Tischname).Name)
                End If
            Next
            Cursor.Current = Cursors.Default
            ProgrammSettings.ArtDerTischAnsicht = 3
        End If

    End Sub

    Private Sub btn_belegteTische_Click(sender As System.Object, e As System.EventArgs) Handles btn_belegteTische.Click

        If My.Settings.Handelskassenmodus Then

            TischnummerString = "7"
            NummernEingabeZeigen()
            btn_oeffnen.PerformClick()
        Else
            LetzterNumerischerTischplan = 4

            TischAnsichtenAusblenden()

            Cursor.Current = Cursors.WaitCursor
            Dim Err As String
            Err = LadeBelegteTischeTCP()
            If Err <> "" Then
                MsgBox(Err)
            End If
            ListBox_Tische.Visible = True
            ListBox_Tische.Items.Clear()

            Dim Tischsumme As String
            Tischsumme = ""
            For Tischname = 1 To 2000
                If Tischliste(Tischname).belegt Then
                    Tischsumme = Strings.Right("00000" & FormatNumber(Tischliste(Tischname).Summe, 2), 8)
                    ListBox_Tische.Items.Add(Tischname.ToString("0000") & " | " & Tischsumme & " | " & Tischliste(Tischname).Name)
                End If

            Next
            Cursor.Current = Cursors.Default
            ProgrammSettings.ArtDerTischAnsicht = 4
        End If


    End Sub

    Private Sub btn_eigeneTische_Click(sender As System.Object, e As System.EventArgs) Handles btn_eigeneTische.Click

        If My.Settings.Handelskassenmodus Then


            TischnummerString = "8"
            NummernEingabeZeigen()
            btn_oeffnen.PerformClick()
        Else
            LetzterNumerischerTischplan = 5 'Eigene Tische

            TischAnsichtenAusblenden()

            Cursor.Current = Cursors.WaitCursor
            Dim Err As String
            Err = LadeEigeneTischeTCP()
            If Err <> "" Then
                MsgBox(Err)
            End If
            ListBox_Tische.Visible = True
            ListBox_Tische.Items.Clear()

            Dim Tischsumme As String
            Tischsumme = ""
            For Tischname = 1 To 2000
                If Tischliste(Tischname).belegt Then
                    Tischsumme = Strings.Right("00000" & FormatNumber(Tischliste(Tischname).Summe, 2), 8)
                    ListBox_Tische.Items.Add(Tischname.ToString("0000") & " | " & Tischsumme & " | " & Tischliste(Tischname).Name)
                End If
            Next
            Cursor.Current = Cursors.Default
            ProgrammSettings.ArtDerTischAnsicht = 5
        End If


    End Sub

    Public Sub NummernEingabeZeigen()
        btn_focus.Focus()

        Dim Tischpraefix As String = "T "
        If ProgrammSettings.Handelskassenmodus Then
            Tischpraefix = ""
        End If


        ' An empty entry counts as 0, which disables both action buttons.
        If TischnummerString = "" Then
            TischnummerString = "0"
        End If

        ' The implicit conversion parses the digit string. Example: "0042" gives 42.
        Tischnummer = TischnummerString
        txt_tischnummer.Text = Tischnummer.ToString
        ' Numbers above 2000 reset the entry, so the next digit starts a new number and the string
        ' never grows past five digits. The text box still shows the rejected value until then.
        If Tischnummer > 2000 Then
            Tischnummer = 0
            TischnummerString = ""
        End If


        ' The valid range 1 to 2000 matches the table list indexes used in the list loops.
        If Tischnummer > 0 And Tischnummer < 2001 Then
            btn_oeffnen.Text = Tischpraefix & Tischnummer.ToString & " öffnen"
            btn_Infobeleg.Text = Tischpraefix & Tischnummer.ToString & " Infobeleg"
            btn_oeffnen.Enabled = True
            btn_Infobeleg.Enabled = True
        Else
            btn_oeffnen.Text = "öffnen"
            btn_Infobeleg.Text = "Infobeleg"
            btn_oeffnen.Enabled = False
            btn_Infobeleg.Enabled = False
        End If

    End Sub

    Private Sub btn_ok_Click(sender As System.Object, e As System.EventArgs) Handles btn_ok.Click
        If Trim(btn_oeffnen.Text) = "öffnen" Then
            Exit Sub 'eingebaut am 20180501
        End If

        ' The OK key is ignored while a table is being opened.
        If BefindetSichInTischOeffnen Then
            Exit Sub 'eingebaut am 20180501
        End If

        If btn_oeffnen.Enabled Then
            btn_oeffnen_Click(sender, e)
        End If
    End Sub

    Private Sub btn_Nr7_Click(sender As System.Object, e As System.EventArgs) Handles btn_Nr7.Click
        If BefindetSichInTischOeffnen Then
            Exit Sub
        End If

        TischnummerString = TischnummerString & "7"
        NummernEingabeZeigen()
    End Sub

    Private Sub btn_Nr8_Click(sender As System.Object, e As System.EventArgs) Handles btn_Nr8.Click
        If BefindetSichInTischOeffnen Then
            Exit Sub
        End If

        TischnummerString = TischnummerString & "8"
        NummernEingabeZeigen()
    End Sub

    Private Sub btn_Nr9_Click(sender As System.Object, e As System.EventArgs) Handles btn_Nr9.Click
        If BefindetSichInTischOeffnen Then
            Exit Sub
        End If

        TischnummerString = TischnummerString & "9"
        NummernEingabeZeigen()
    End Sub

    Private Sub btn_Nr4_Click(sender As System.Object, e As System.EventArgs) Handles btn_Nr4.Click
        If BefindetSichInTischOeffnen Then
            Exit Sub
        End If

        TischnummerString = TischnummerString & "4"
        NummernEingabeZeigen()
    End Sub

    Private Sub btn_Nr5_Click(sender As System.Object, e As System.EventArgs) Handles btn_Nr5.Click
        If BefindetSichInTischOeffnen Then
            Exit Sub
        End If

        TischnummerString = TischnummerString & "5"
        NummernEingabeZeigen()
    End Sub

    Private Sub btn_Nr6_Click(sender As System.Object, e As System.EventArgs) Handles btn_Nr6.Click
        If BefindetSichInTischOeffnen Then
            Exit Sub
        End If

        TischnummerString = TischnummerString & "6"
        NummernEingabeZeigen()
    End Sub

    Private Sub btn_Nr1_Click(sender As System.Object, e As System.EventArgs) Handles btn_Nr1.Click
        If BefindetSichInTischOeffnen Then
            Exit Sub
        End If

        TischnummerString = TischnummerString & "1"
        NummernEingabeZeigen()
    End Sub

    Private Sub btn_Nr2_Click(sender As System.Object, e As System.EventArgs) Handles btn_Nr2.Click
        If BefindetSichInTischOeffnen Then
            Exit Sub
        End If

        TischnummerString = TischnummerString & "2"
        NummernEingabeZeigen()
    End Sub

    Private Sub btn_Nr3_Click(sender As System.Object, e As System.EventArgs) Handles btn_Nr3.Click
        If BefindetSichInTischOeffnen Then
            Exit Sub
        End If

        TischnummerString = TischnummerString & "3"
        NummernEingabeZeigen()
    End Sub

    Private Sub btn_Nr0_Click(sender As System.Object, e As System.EventArgs) Handles btn_Nr0.Click
        If BefindetSichInTischOeffnen Then
            Exit Sub
        End If

        TischnummerString = TischnummerString & "0"
        NummernEingabeZeigen()
    End Sub

    Private Sub btn_DEL_Click(sender As System.Object, e As System.EventArgs) Handles btn_DEL.Click
        If BefindetSichInTischOeffnen Then
            Exit Sub
        End If

        TischnummerString = ""
        NummernEingabeZeigen()
    End Sub

    Private Sub ListBox_Tische_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ListBox_Tische.MouseDoubleClick

        ' Tischnummer 0 means no row was selected before the double click.
        If Tischnummer = 0 Then Exit Sub
        btn_oeffnen_Click(sender, e)
    End Sub

    Private Sub ListBox_Tische_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ListBox_Tische.SelectedIndexChanged
        ' Picking a list row discards any digits typed on the keypad.
        TischnummerString = ""

        If BefindetSichInTischOeffnen Then
            Exit Sub
        End If

        If ListBox_Tische.SelectedIndex < 0 Then
            Exit Sub
        End If

            Dim Tischpraefix As String = "T "
            If ProgrammSettings.Handelskassenmodus Then
                Tischpraefix = ""
            End If

            ' The first four characters of the row are the zero-padded table number, converted
            ' implicitly. Example: "0042" gives 42.
            Tischnummer = Strings.Left(ListBox_Tische.Items(ListBox_Tische.SelectedIndex), 4)


            btn_oeffnen.Text = Tischpraefix & Tischnummer.ToString & " öffnen"
            btn_Infobeleg.Text = Tischpraefix & Tischnummer.ToString & " Infobeleg"
            btn_oeffnen.Enabled = True
            btn_Infobeleg.Enabled = True

    End Sub

    Private Sub btn_abmelden_Click(sender As System.Object, e As System.EventArgs) Handles btn_abmelden.Click
        Me.Close()

    End Sub

    Private Sub btn_Kunde9_Click(sender As System.Object, e As System.EventArgs)

        TischnummerString = "9"
        NummernEingabeZeigen()
        btn_oeffnen.PerformClick()
    End Sub

    Private Sub btn_Tischnummern_Click(sender As System.Object, e As System.EventArgs) Handles btn_Tischnummern.Click
        If My.Settings.Handelskassenmodus Then


            TischnummerString = "9"
            NummernEingabeZeigen()
            btn_oeffnen.PerformClick()
        Else
            Panel_TischNummer.Visible = True
            ' Code 10 makes RefreshTischAnsicht show the keypad again.
            LetzterGrafischerTischplan = 10
        End If

    End Sub

    Private Sub lbl_Demoversion_Click(sender As System.Object, e As System.EventArgs) Handles lbl_Demoversion.Click

    End Sub


    Private Sub txt_tischnummer_TextChanged(sender As System.Object, e As System.EventArgs) Handles txt_tischnummer.TextChanged
        ' Focus is kept on btn_focus so the text box never holds the input focus.
        btn_focus.Focus()
    End Sub
End Class
