''' <summary>
''' Start screen of the tablet for picking a table. It draws one of four graphic floor plans or
''' lists tables by name, by regular guest, by occupancy or as own tables. A table can be chosen on
''' the keypad, in a list row or by a tap on the plan, and it is then opened in the booking form or
''' printed as an info slip. Every way of choosing writes the shared Tischnummer, which the open and
''' print handlers read, and the bare button texts mean that no table is chosen.
''' LetzterGrafischerTischplan and LetzterNumerischerTischplan remember the last plan and list, so
''' RefreshTischAnsicht can redraw both after a table is closed. In retail mode the view buttons
''' become nine booking buttons that open tables 1 to 9 directly, and a keep-alive timer marks
''' communication errors in the title.
''' </summary>
Public Class frm_Tischuebersicht
    ''' <summary>
    ''' Digits typed on the keypad so far, which NummernEingabeZeigen turns into Tischnummer. A pick
    ''' from the list or the plan empties it, so the next digit starts a fresh number.
    ''' </summary>
    Dim TischnummerString As String = ""
    Dim AktuellerTischplan As Integer = 1


    Private Sub frm_Tischuebersicht_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
    End Sub

    ''' <summary>
    ''' A tap on the form background collapses the widened table list at once and stops its collapse
    ''' countdown.
    ''' </summary>
    Private Sub frm_Tischuebersicht_Click(sender As System.Object, e As System.EventArgs) Handles Me.Click
        ListBox_Tische.Width = 273
        Zuklapptimer.Enabled = False

    End Sub

    ''' <summary>
    ''' Stops the keep-alive pings once the form closes.
    ''' </summary>
    Private Sub frm_Tischuebersicht_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        KeepAliveTimer.Enabled = False

    End Sub


    Private Sub frm_Tischuebersicht_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        If BatterieStand = 101 Then
            If PruefeDongle() Then
                Demomodus = True
                lbl_Demoversion.Text = "TorleVia FlexX Tablet ist nur auf akkubetriebenen Geräten verwendbar."
            Else
                Demomodus = False
                lbl_Demoversion.Text = "Vollversion USB Lizenzmodul vorhanden. "
            End If
        Else
            Demomodus = False
        End If

        ' The tablet licence on the main register sets Demomodus and the label text for the rest
        ' of Load.
        If TabletLizenzAufKasseVollversion = False Then
            lbl_Demoversion.Text = "Sie benötigen eine aktive Tablet-Zusatzlizenz auf der Hauptkasse. "
            Demomodus = True
        Else
            lbl_Demoversion.Text = "Kassen- und Tabletlizenz gültig. "
            Demomodus = False
        End If

        ' While demo mode is still on, a year check can clear it again and add a free-use note.
        ' The label colour below follows the flag as it stands after this step.
        If Now.Year < 2017 And Demomodus Then
            lbl_Demoversion.Text += "Kostenfreie Nutzung bis 31.12.2016."
            Demomodus = False
        End If
        If Demomodus Then
            lbl_Demoversion.ForeColor = Color.Red
        Else
            lbl_Demoversion.ForeColor = Color.Black
        End If

        ' The picture box size at load becomes the canvas size. GrafischenTischplanAnzeigen
        ' resizes the box back to it and creates each bitmap at this size.
        Global_Width = PictureBox1.Width
        Global_Height = PictureBox1.Height
        lbl_Copyright.Text = Chr(169) + Now.Year.ToString + " torlevia.at Software"
        lbl_Version.Text = "Release 08.05.2020 (Rev.004)"
        lbl_Titel.Text = PDABediener.Name + Chr(13) + Chr(10) + Now.ToString("dd.MM.yyyy HH:mm")
        ' Plan 1 is drawn first. In retail mode this call returns at once, because plans below 5
        ' are skipped there. Outside retail mode the list of own tables (code 5) is loaded next to
        ' it.
        LetzterGrafischerTischplan = 6
        Call GrafischenTischplanAnzeigen(1)
        LetzterNumerischerTischplan = 5
        If My.Settings.Handelskassenmodus = False Then
            Call btn_eigeneTische_Click(sender, e)
        End If
        ' Plan buttons take their captions from Tischplanname. The retail block below overwrites
        ' them.
        btn_plan1.Text = Tischplanname(1)
        btn_plan2.Text = Tischplanname(2)
        btn_plan3.Text = Tischplanname(3)
        btn_plan4.Text = Tischplanname(4)

        ' The check runs every 30 seconds. The tick itself skips the ping when other traffic
        ' happened within the last 10 seconds.
        KeepAliveTimer.Interval = 30000
        KeepAliveTimer.Enabled = True


        ' Retail mode turns the nine view buttons into booking buttons for tables 1 to 9, hides
        ' the floor plan and shows only the occupied list. These are the same steps as the retail
        ' branch of RefreshTischAnsicht.
        If My.Settings.Handelskassenmodus = True Then


            PictureBox1.Visible = False
            btn_plan1.Text = "Kunde Buchung 1"
            btn_plan2.Text = "Kunde Buchung 2"
            btn_plan3.Text = "Kunde Buchung 3"
            btn_plan4.Text = "Kunde Buchung 4"
            btn_Tischnamen.Text = "Kunde Buchung 5"
            btn_Stammgast.Text = "Kunde Buchung 6"
            btn_belegteTische.Text = "Kunde Buchung 7"
            btn_eigeneTische.Text = "Kunde Buchung 8"
            btn_Kunde9.Text = "Kunde Buchung 9"
            btn_plan1.Width = 564
            btn_plan2.Width = 564
            btn_plan3.Width = 564
            btn_plan4.Width = 564
            btn_Tischnamen.Width = 564
            btn_Stammgast.Width = 564
            btn_belegteTische.Width = 564
            btn_eigeneTische.Width = 564
            btn_Kunde9.Width = 564
            btn_Kunde9.Visible = True

            lbl_Tischuebersicht.Text = "Buchungsübersicht"
            lbl_Handelsmodus.Visible = True
            LetzterNumerischerTischplan = 4

            TischAnsichtenAusblenden()
            ' The form is disabled and shows a wait cursor during the blocking load, so no taps
            ' arrive while the list is being rebuilt.
            Me.Enabled = False
            Cursor.Current() = System.Windows.Forms.Cursors.WaitCursor()
            Dim Result As String = LadeBelegteTischeTCP()
            If Result <> "" Then
                MsgBox(Result)
            End If
            ListBox_Tische.Visible = True
            ListBox_Tische.Items.Clear()
            Dim ZwischenString As String = ""
            ' Each occupied slot from 1 to 2000 becomes a row "nnnn | sum | name".
            ' SelectedIndexChanged reads the table number back from the first four characters, so
            ' this four-digit prefix must stay.
            For x As Integer = 1 To 2000
                If Tischliste(x).belegt = True Then
                    ' FormatNumber(12.5, 2) gives 12.50, with the separator set by the culture.
                    ' With the zero padding this is 0000012.50, and the right eight characters are
                    ' 00012.50. Longer sums keep only their last eight characters.
                    ZwischenString = Strings.Right("00000" + FormatNumber(Tischliste(x).Summe, 2), 8)
                    ListBox_Tische.Items.Add(x.ToString("0000") + " | " + ZwischenString + " | " + Tischliste(x).Name)
                End If

            Next
            Me.Enabled = True
            Cursor.Current() = System.Windows.Forms.Cursors.Default()
            ' Code 4 marks the occupied-list view, the same code btn_belegteTische_Click sets.
            ProgrammSettings.ArtDerTischAnsicht = 4

        End If

    End Sub

    Private Sub btn_plan1_Click(sender As System.Object, e As System.EventArgs) Handles btn_plan1.Click
        ' In retail mode this opens booking 1. Setting the typed number to 1 and calling
        ' NummernEingabeZeigen enables btn_oeffnen, which PerformClick needs, because it raises
        ' Click only on a selectable button.
        If My.Settings.Handelskassenmodus = True Then

            TischnummerString = "1"
            NummernEingabeZeigen()
            btn_oeffnen.PerformClick()
        Else
            ' Code 6 pairs with plan 1, and GrafischenTischplanAnzeigen sets it again once drawing
            ' completes.
            LetzterGrafischerTischplan = 6
            Call GrafischenTischplanAnzeigen(1)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as btn_plan1_Click, here with booking 2 or plan 2 (code 7).
    ''' </summary>
    Private Sub btn_plan2_Click(sender As System.Object, e As System.EventArgs) Handles btn_plan2.Click

        If My.Settings.Handelskassenmodus = True Then
            TischnummerString = "2"
            NummernEingabeZeigen()
            btn_oeffnen.PerformClick()
        Else
            LetzterGrafischerTischplan = 7
            Call GrafischenTischplanAnzeigen(2)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern with booking 3 or plan 3 (code 8).
    ''' </summary>
    Private Sub btn_plan3_Click(sender As System.Object, e As System.EventArgs) Handles btn_plan3.Click

        If My.Settings.Handelskassenmodus = True Then
            TischnummerString = "3"
            NummernEingabeZeigen()
            btn_oeffnen.PerformClick()
        Else
            LetzterGrafischerTischplan = 8
            Call GrafischenTischplanAnzeigen(3)
        End If
    End Sub

    ''' <summary>
    ''' Same pattern with booking 4 or plan 4 (code 9).
    ''' </summary>
    Private Sub btn_plan4_Click(sender As System.Object, e As System.EventArgs) Handles btn_plan4.Click

        If My.Settings.Handelskassenmodus = True Then
            TischnummerString = "4"
            NummernEingabeZeigen()
            btn_oeffnen.PerformClick()
        Else
            LetzterGrafischerTischplan = 9
            Call GrafischenTischplanAnzeigen(4)
        End If
    End Sub

    ''' <summary>
    ''' Draws floor plan Plan (1 to 4) onto a fresh bitmap in PictureBox1. It loads the layout into
    ''' TischplanElemente and the occupancy into Tischliste, unless the light flags set by
    ''' btn_oeffnen_Click say to reuse what is already in memory. It then scales the layout, paints
    ''' every active element and records the plan shown.
    ''' </summary>
    Public Sub GrafischenTischplanAnzeigen(Plan As Integer)
        ' Retail mode shows no floor plans, so every plan from 1 to 4 returns here before anything
        ' changes.
        If My.Settings.Handelskassenmodus = True And Plan < 5 Then
            Exit Sub
        End If

        ' Resets the selection buttons, since any earlier choice belongs to the old picture.
        TischAnsichtenAusblenden()

        btn_oeffnen.Enabled = False
        btn_Infobeleg.Enabled = False
        Me.Enabled = False
        Cursor.Current() = System.Windows.Forms.Cursors.WaitCursor()
        ' A layout load error aborts drawing and leaves the previous picture in place. An
        ' occupancy error further down is only shown, and drawing continues.
        If TischAnsichtLight = False Then
            Dim tx As String = LoadTischplan(Plan)
            If tx <> "" Then
                MsgBox(tx)
                Me.Enabled = True
                Cursor.Current() = System.Windows.Forms.Cursors.Default()
                Exit Sub
            End If
        End If
        If TischAnsichtUltraLight = False Then
            Dim tx2 As String = LadeBelegteTischeTCP()
            If tx2 <> "" Then
                MsgBox(tx2)
            End If
        End If
        PictureBox1.Width = Global_Width
        PictureBox1.Height = Global_Height
        PictureBox1.Visible = True

        Dim bm As System.Drawing.Bitmap
        bm = New Bitmap(Global_Width, Global_Height)
        PictureBox1.Image = bm
        Dim g As Graphics
        g = Graphics.FromImage(PictureBox1.Image)
        g.Clear(Color.White)
        Dim eineBuerste As Brush
        Dim SchriftBuerste As Brush
        Dim SchriftBuersteBelegt As Brush
        Dim LinienFarbe As Pen
        SchriftBuerste = New SolidBrush(Color.Red)
        SchriftBuersteBelegt = New SolidBrush(Color.Black)
        LinienFarbe = New Pen(Color.Black)

        Dim TischText As String = ""
        ' Scaling runs only right after a fresh layout load. In light mode TischplanElemente still
        ' holds the scaled values from the last draw, and scaling again would grow them each time.
        ' Example: links 100, breite 50, oben 40, hoehe 20 become 140, 70, 60, 30.
        If TischAnsichtLight = False Then
            For x As Integer = 1 To 200
                If TischplanElemente(x).Aktiv = True Then
                    TischplanElemente(x).links *= 1.4
                    TischplanElemente(x).breite *= 1.4
                    TischplanElemente(x).oben *= 1.5
                    TischplanElemente(x).hoehe *= 1.5
                End If
            Next
        End If
        ' Stays False when no element is active, which triggers the empty-plan message at the end.
        Dim ObjektVorhanden As Boolean = False
        For index As Integer = 1 To 200
            If TischplanElemente(index).Aktiv = True Then
                ObjektVorhanden = True
                eineBuerste = New SolidBrush(TischplanElemente(index).Color)
                ' Elements with a background description get no fill, because their picture or
                ' caption is drawn further down instead.
                If TischplanElemente(index).BackgroundImageBeschreibung = "" Then
                    g.FillRectangle(eineBuerste, TischplanElemente(index).links, TischplanElemente(index).oben, TischplanElemente(index).breite, TischplanElemente(index).hoehe)
                End If
                ' Only table elements get an outline and a label. A name replaces the number, and
                ' a nonzero sum adds a second line. Example: table 12 with a sum of 8.5 and no
                ' name reads 12 and 8.50.
                If TischplanElemente(index).Tischnummer <> 0 Then
                    g.DrawRectangle(LinienFarbe, TischplanElemente(index).links, TischplanElemente(index).oben, TischplanElemente(index).breite, TischplanElemente(index).hoehe)
                    TischText = TischplanElemente(index).Tischnummer.ToString
                    If Tischliste(TischplanElemente(index).Tischnummer).Name <> "" Then
                        TischText = Tischliste(TischplanElemente(index).Tischnummer).Name
                    End If
                    If Tischliste(TischplanElemente(index).Tischnummer).Summe <> 0 Then
                        TischText += Chr(13) + Chr(10) + FormatNumber(Tischliste(TischplanElemente(index).Tischnummer).Summe, 2)
                    End If

                    g.DrawString(TischText, New System.Drawing.Font("Tahoma", 8, FontStyle.Regular), SchriftBuersteBelegt, TischplanElemente(index).links + 3, TischplanElemente(index).oben)
                End If

                If TischplanElemente(index).BackgroundImageBeschreibung <> "" Then
                    ' The fixed keywords map to arrow and plant resources scaled to the element
                    ' box. The arrows also drive plan navigation in PictureBox1_MouseDown.
                    Select Case TischplanElemente(index).BackgroundImageBeschreibung
                        Case "PFEIL OBEN"
                            g.DrawImage(GetRessourceInThisSize(My.Resources.Pfeil_oben, TischplanElemente(index).breite, TischplanElemente(index).hoehe), TischplanElemente(index).links, TischplanElemente(index).oben)
                        Case "PFEIL UNTEN"
                            g.DrawImage(GetRessourceInThisSize(My.Resources.Pfeil_unten, TischplanElemente(index).breite, TischplanElemente(index).hoehe), TischplanElemente(index).links, TischplanElemente(index).oben)
                        Case "PFEIL LINKS"
                            g.DrawImage(GetRessourceInThisSize(My.Resources.Pfeil_links, TischplanElemente(index).breite, TischplanElemente(index).hoehe), TischplanElemente(index).links, TischplanElemente(index).oben)
                        Case "PFEIL RECHTS"
                            g.DrawImage(GetRessourceInThisSize(My.Resources.Pfeil_rechts, TischplanElemente(index).breite, TischplanElemente(index).hoehe), TischplanElemente(index).links, TischplanElemente(index).oben)
                        Case "PFLANZE1"
                            g.DrawImage(GetRessourceInThisSize(My.Resources.Pflanze1, TischplanElemente(index).breite, TischplanElemente(index).hoehe), TischplanElemente(index).links, TischplanElemente(index).oben)
                        Case "PFLANZE2"
                            g.DrawImage(GetRessourceInThisSize(My.Resources.Pflanze2, TischplanElemente(index).breite, TischplanElemente(index).hoehe), TischplanElemente(index).links, TischplanElemente(index).oben)
                        Case "PFLANZE3"
                            g.DrawImage(GetRessourceInThisSize(My.Resources.Pflanze3, TischplanElemente(index).breite, TischplanElemente(index).hoehe), TischplanElemente(index).links, TischplanElemente(index).oben)
                        ' Any other description is drawn as a caption. It is rendered at size 60
                        ' onto a bitmap exactly as big as the measured text, then scaled to the
                        ' element box, so the text fills the box at any size. The 1200 x 300
                        ' bitmap only provides a Graphics for measuring.
                        Case Else
                            Dim auszuDrucken As System.Drawing.Image
                            Dim ii As System.Drawing.Image = New Bitmap(1200, 300)
                            Dim Drawing As Graphics
                            Drawing = Graphics.FromImage(ii)
                            Dim Bschriftung As Font
                            Dim SchriftGroesse As Integer = 60
                            Bschriftung = New System.Drawing.Font("Tahoma", SchriftGroesse, FontStyle.Regular)


                            Dim textSize As New SizeF
                            textSize = Drawing.MeasureString(TischplanElemente(index).BackgroundImageBeschreibung, Bschriftung)
                            auszuDrucken = New Bitmap(CType(textSize.Width, Integer), CType(textSize.Height, Integer))
                            Drawing = Graphics.FromImage(auszuDrucken)
                            Drawing.Clear(Color.White)
                            Drawing.DrawString(TischplanElemente(index).BackgroundImageBeschreibung, Bschriftung, New SolidBrush(Color.Black), 1, 1)
                            g.DrawImage(GetRessourceInThisSize(auszuDrucken, TischplanElemente(index).breite, TischplanElemente(index).hoehe), TischplanElemente(index).links, TischplanElemente(index).oben)
                    End Select

                End If

            End If
        Next
        Me.Enabled = True
        Cursor.Current() = System.Windows.Forms.Cursors.Default()
        ' View codes 6 to 9 stand for plans 1 to 4, the same scheme as LetzterGrafischerTischplan.
        ' LetzterGrafischerTischplan keeps the plan shown. The arrow handling in PictureBox1_MouseDown
        ' computes neighbouring plans from it, as the lists overwrite this value.
        ProgrammSettings.ArtDerTischAnsicht = 5 + Plan
        LetzterGrafischerTischplan = 5 + Plan
        ' The empty-plan notice comes after the form is re-enabled and the plan is recorded, so
        ' the empty plan still counts as the current one.
        If ObjektVorhanden = False Then
            System.Windows.Forms.MessageBox.Show("Dieser Tischplan ist leer!", "Kein Tischplan vorhanden.", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.None, System.Windows.Forms.MessageBoxDefaultButton.Button1)
        End If
    End Sub

    ''' <summary>
    ''' Opens the table chosen by the preceding MouseDown. MouseDown enables btn_oeffnen only on a
    ''' table element, so a double-click elsewhere does nothing.
    ''' </summary>
    Private Sub PictureBox1_DoubleClick(sender As Object, e As System.EventArgs) Handles PictureBox1.DoubleClick
        If btn_oeffnen.Enabled = True And Tischnummer > 0 Then
            btn_oeffnen_Click(sender, e)
            Me.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Hit-tests the tap against the scaled element boxes in index order, and the first active
    ''' element containing the point wins. A table element selects its number, and an arrow element
    ''' switches plans or refreshes.
    ''' </summary>
    Private Sub PictureBox1_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        TischnummerString = ""
        ' Taps are ignored while a table is being opened, so the selection cannot change under the
        ' booking dialog.
        If BefindetSichInTischOeffnen = True Then
            Exit Sub
        End If
        Dim T_Zusatz As String = "T "
        If ProgrammSettings.Handelskassenmodus = True Then
            T_Zusatz = ""
        End If

        Dim x As Integer = e.X
        Dim y As Integer = e.Y
        ' The buttons stay disabled when the tap hits no table, so a miss leaves nothing that can
        ' be opened.
        btn_oeffnen.Enabled = False
        btn_Infobeleg.Enabled = False
        For index As Integer = 1 To 200
            If TischplanElemente(index).Aktiv = True Then
                ' The comparisons are strict, so a tap exactly on an edge counts as outside.
                If x > TischplanElemente(index).links And x < (TischplanElemente(index).links + TischplanElemente(index).breite) And y > TischplanElemente(index).oben And y < TischplanElemente(index).hoehe + TischplanElemente(index).oben Then
                    ' Tischnummer is overwritten even for non-table elements and becomes 0 there.
                    Tischnummer = TischplanElemente(index).Tischnummer
                    If Tischnummer > 0 Then
                        btn_oeffnen.Text = T_Zusatz + Tischnummer.ToString + " öffnen"
                        btn_Infobeleg.Text = T_Zusatz + Tischnummer.ToString + " Infobeleg"
                        btn_oeffnen.Enabled = True
                        btn_Infobeleg.Enabled = True
                    Else
                        Select Case TischplanElemente(index).BackgroundImageBeschreibung
                            ' Code minus 6 is the previous plan and code minus 4 the next.
                            ' Example: on plan 2 (code 7), left shows plan 1 and right shows plan
                            ' 3. Left on plan 1 and right on plan 4 do nothing.
                            Case "PFEIL LINKS"
                                If LetzterGrafischerTischplan > 6 Then
                                    Call GrafischenTischplanAnzeigen(LetzterGrafischerTischplan - 6)
                                End If
                            Case "PFEIL RECHTS"
                                If LetzterGrafischerTischplan < 9 Then
                                    Call GrafischenTischplanAnzeigen(LetzterGrafischerTischplan - 4)
                                End If
                            ' Up and down arrows both redraw the current plan and list through
                            ' RefreshTischAnsicht.
                            Case "PFEIL OBEN"
                                Call RefreshTischAnsicht(sender, e)
                            Case "PFEIL UNTEN"
                                Call RefreshTischAnsicht(sender, e)
                            Case Else
                                Exit Select
                        End Select
                    End If
                    Exit For
                End If
            End If
        Next


    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As System.EventArgs) Handles PictureBox1.Click

    End Sub

    ''' <summary>
    ''' Pings the main register only when no communication has happened for at least 10 seconds.
    ''' </summary>
    Private Sub KeepAliveTimer_Tick(sender As System.Object, e As System.EventArgs) Handles KeepAliveTimer.Tick
        ' Masking with Integer.MaxValue clears the sign bit, so the value stays non-negative after
        ' Environment.TickCount wraps. Example: an end of 40000 and a start of 25000 give 15000
        ' ms, so the ping is sent.
        LetzteCommunikationEndMS = Environment.TickCount And Integer.MaxValue
        LetzteCommunikationDauerMS = LetzteCommunikationEndMS - LetzteCommunikationStartMS
        If LetzteCommunikationDauerMS < 10000 Then
            Exit Sub
        End If
        ' The timer is off while the ping runs and is turned back on at the end, so ticks cannot
        ' pile up during a slow send.
        KeepAliveTimer.Enabled = False
        Dim Result As String = TCPSenden("#" + ProgrammSettings.GeraeteID + "|CMD_KEEPALIVEPING|#")
        ' COMFEHLER marks a failed send. The title shows GlobalCommError in red, and so does
        ' frm_buchen when it is open. The next good reply restores white.
        If Result = "COMFEHLER" Then
            lbl_Titel.Text = GlobalCommError + Chr(13) + Chr(10) + Now.ToString("dd.MM.yyyy HH:mm")
            Panel_titel.BackColor = Color.Red
            lbl_Titel.BackColor = Color.Red

            If frm_buchen.Visible = True Then
                frm_buchen.Panel_Titel.BackColor = Color.Red
                frm_buchen.lbl_Titel.BackColor = Color.Red
            End If
        Else
            lbl_Titel.Text = PDABediener.Name + Chr(13) + Chr(10) + Now.ToString("dd.MM.yyyy HH:mm")
            Panel_titel.BackColor = Color.White
            lbl_Titel.BackColor = Color.White

            If frm_buchen.Visible = True Then
                frm_buchen.Panel_Titel.BackColor = Color.White
                frm_buchen.lbl_Titel.BackColor = Color.White
            End If

            Empfangsdaten.VALUE = ""
            ' The value is pulled from the reply into the shared Empfangsdaten, and a value of 1
            ' gives a double beep.
            Empfangsdaten.VALUE = ErmittlePDAValue(Result)
            If Trim(Empfangsdaten.VALUE) = "1" Then
                Beep()
                warte(0.1)
                Beep()
            End If

        End If
        KeepAliveTimer.Enabled = True
    End Sub

    ''' <summary>
    ''' Opens Tischnummer in frm_buchen and refreshes the views afterwards.
    ''' BefindetSichInTischOeffnen blocks keypad, list, plan and OK input for the whole time.
    ''' </summary>
    Private Sub btn_oeffnen_Click(sender As System.Object, e As System.EventArgs) Handles btn_oeffnen.Click
        ' The bare "öffnen" means no table is selected, the state set by TischAnsichtenAusblenden
        ' and NummernEingabeZeigen.
        If Trim(btn_oeffnen.Text) = "öffnen" Then
            Exit Sub
        End If
        ListBox_Tische.Width = 273
        Zuklapptimer.Enabled = False
        BefindetSichInTischOeffnen = True
        ' A low battery only warns, and opening continues.
        If PruefeBatteriestand() < 15 Then
            System.Windows.Forms.MessageBox.Show("Achtung, der Akkustand hat bereits einen kritischen Wert erreicht. Sie sollten das Gerät umgehend an die Stromversorgung anschließen!", "Akkustand bei " + GlobalBatStand.ToString + "%", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
        End If
        Me.Enabled = False
        Cursor.Current() = System.Windows.Forms.Cursors.WaitCursor()
        ' The loop runs once unless a split re-entry is pending after the booking dialog. Continue
        ' Do then reopens the same table, and the Exit Do at the end stops every other path.
        Do
            Dim Result As String = Opentable(Tischnummer)

            If Result <> "" Then
                MsgBox(Result)
                Me.Enabled = True
                Cursor.Current() = System.Windows.Forms.Cursors.Default()
                BefindetSichInTischOeffnen = False
            Else
                ' A pending split with no articles loaded unlocks the table instead of showing the
                ' dialog, and it ends the split.
                If TischSplittWiedereinstieg <> 0 And MaxArtikelAufTischLoaded = 0 Then

                    Dim Result2 As String = SperreTisch(Tischnummer, False)
                    If Result2 <> "" Then
                        MsgBox(Result2)
                    End If
                    TischSplittWiedereinstieg = 0
                Else

                    ' The shared Empfangsdaten.VALUE is read as the happy-hour price level. It
                    ' must hold numeric text here, since CType throws on anything else.
                    HappyHourPreisEbene = CType(Empfangsdaten.VALUE, Integer)
                    frm_buchen.ShowDialog()
                    If TischSplittWiedereinstieg <> 0 Then
                        Continue Do
                    End If
                End If
                btn_oeffnen.Enabled = False
                btn_Infobeleg.Enabled = False
                ' The local sum is taken from the booking result, so a light redraw shows the new
                ' total without reloading.
                Tischliste(Tischnummer).Summe = GlobalGesamtSumme
                ' After a move between tables the views reload fully. Otherwise the light flags
                ' make GrafischenTischplanAnzeigen reuse the layout and occupancy in memory. Both
                ' flags return to False right after the refresh, so later views load fully.
                If WarImUmsetzen Then
                    TischAnsichtLight = False
                    TischAnsichtUltraLight = False
                    WarImUmsetzen = False
                Else
                    TischAnsichtLight = True
                    TischAnsichtUltraLight = True
                End If
                Call RefreshTischAnsicht(sender, e)
                TischAnsichtLight = False
                TischAnsichtUltraLight = False
                TischnummerString = ""
                Tischnummer = 0
                NummernEingabeZeigen()
                Me.Enabled = True
                Cursor.Current() = System.Windows.Forms.Cursors.Default()
                BefindetSichInTischOeffnen = False
            End If
            Exit Do
        Loop



    End Sub

    ''' <summary>
    ''' Prints an info slip for Tischnummer, then clears the selection and returns the buttons to
    ''' the no-table state.
    ''' </summary>
    Private Sub btn_Infobeleg_Click(sender As System.Object, e As System.EventArgs) Handles btn_Infobeleg.Click
        ' The bare text "Infobeleg" means no table is chosen, as in btn_oeffnen_Click.
        If Trim(btn_Infobeleg.Text) = "Infobeleg" Then
            Exit Sub
        End If
        Cursor.Current() = System.Windows.Forms.Cursors.WaitCursor()
        ' DoEvents lets the wait cursor appear before the blocking print call.
        System.Windows.Forms.Application.DoEvents()

        Dim Result As String = Infobelegdruck(Tischnummer, "", -1)

        If Result <> "" Then
            MsgBox(Result)
        End If
        TischnummerString = ""
        Tischnummer = 0
        NummernEingabeZeigen()
        Cursor.Current() = System.Windows.Forms.Cursors.Default()
    End Sub

    ''' <summary>
    ''' Puts both action buttons into the no-table state and clears their Tag.
    ''' </summary>
    Public Sub TischAnsichtenAusblenden()
        btn_oeffnen.Text = "öffnen"
        btn_oeffnen.Tag = ""
        btn_oeffnen.Enabled = False
        btn_Infobeleg.Text = "Infobeleg"
        btn_Infobeleg.Tag = ""
        btn_Infobeleg.Enabled = False
        ' Both buttons end up enabled, but with the bare texts set above the text checks in
        ' btn_oeffnen_Click, btn_ok_Click and btn_Infobeleg_Click make them do nothing until a
        ' table number is chosen.
        btn_oeffnen.Enabled = True
        btn_Infobeleg.Enabled = True
    End Sub

    ''' <summary>
    ''' Redraws what was last shown. In retail mode this is the occupied list. Otherwise it is the
    ''' last graphic plan and then the last list, chosen by LetzterGrafischerTischplan and
    ''' LetzterNumerischerTischplan.
    ''' </summary>
    Public Sub RefreshTischAnsicht(sender As Object, e As System.EventArgs)
        If My.Settings.Handelskassenmodus = True Then
            LetzterNumerischerTischplan = 4

            TischAnsichtenAusblenden()
            Me.Enabled = False
            Cursor.Current() = System.Windows.Forms.Cursors.WaitCursor()
            Dim Result As String = LadeBelegteTischeTCP()
            If Result <> "" Then
                MsgBox(Result)
            End If
            ListBox_Tische.Visible = True
            ListBox_Tische.Items.Clear()
            Dim ZwischenString As String = ""
            For x As Integer = 1 To 2000
                If Tischliste(x).belegt = True Then
                    ZwischenString = Strings.Right("00000" + FormatNumber(Tischliste(x).Summe, 2), 8)
                    ListBox_Tische.Items.Add(x.ToString("0000") + " | " + ZwischenString + " | " + Tischliste(x).Name)
                End If

            Next
            Me.Enabled = True
            Cursor.Current() = System.Windows.Forms.Cursors.Default()
            ProgrammSettings.ArtDerTischAnsicht = 4
        Else
            Select Case LetzterGrafischerTischplan
                Case 6
                    Call GrafischenTischplanAnzeigen(1)
                Case 7
                    Call GrafischenTischplanAnzeigen(2)
                Case 8
                    Call GrafischenTischplanAnzeigen(3)
                Case 9
                    Call GrafischenTischplanAnzeigen(4)
            End Select
            ' The list refresh runs after the plan drawing and reloads Tischliste through its own
            ' loader. Codes 2 to 5 match the list handlers below.
            Select Case LetzterNumerischerTischplan
                Case 2
                    Call btn_Tischnamen_Click(sender, e)
                Case 3
                    Call btn_Stammgast_Click(sender, e)
                Case 4
                    Call btn_belegteTische_Click(sender, e)
                Case 5
                    Call btn_eigeneTische_Click(sender, e)
            End Select
        End If

    End Sub

    ''' <summary>
    ''' In retail mode this opens booking 5. Otherwise it lists tables by name (code 2).
    ''' </summary>
    Private Sub btn_Tischnamen_Click(sender As System.Object, e As System.EventArgs) Handles btn_Tischnamen.Click
        If My.Settings.Handelskassenmodus = True Then
            TischnummerString = "5"
            NummernEingabeZeigen()
            btn_oeffnen.PerformClick()
            Exit Sub
        End If
        LetzterNumerischerTischplan = 2
        TischAnsichtenAusblenden()
        Me.Enabled = False
        Cursor.Current() = System.Windows.Forms.Cursors.WaitCursor()
        Dim Result As String = LadeAlleTischNamenTCP()
        If Result <> "" Then
            MsgBox(Result)
        End If
        Dim ZwischenString As String = ""
        ListBox_Tische.Items.Clear()
        For x As Integer = 1 To 2000
            ' Rows are picked by a non-blank name here, not by occupancy.
            If Trim(Tischliste(x).Name) <> "" Then
                ZwischenString = Strings.Right("00000" + FormatNumber(Tischliste(x).Summe, 2), 8)
                ListBox_Tische.Items.Add(x.ToString("0000") + " | " + ZwischenString + " | " + Tischliste(x).Name)
            End If
        Next
        Me.Enabled = True
        Cursor.Current() = System.Windows.Forms.Cursors.Default()
        ProgrammSettings.ArtDerTischAnsicht = 2
    End Sub

    ''' <summary>
    ''' In retail mode this opens booking 6. Otherwise it lists regular guests (code 3), picked by a
    ''' non-blank name.
    ''' </summary>
    Private Sub btn_Stammgast_Click(sender As System.Object, e As System.EventArgs) Handles btn_Stammgast.Click
        If My.Settings.Handelskassenmodus = True Then
            TischnummerString = "6"
            NummernEingabeZeigen()
            btn_oeffnen.PerformClick()
            Exit Sub
        End If
        LetzterNumerischerTischplan = 3
        TischAnsichtenAusblenden()
        Me.Enabled = False
        Cursor.Current() = System.Windows.Forms.Cursors.WaitCursor()
        Dim Result As String = LadeAlleStammgaesteTCP()
        If Result <> "" Then
            MsgBox(Result)
        End If
        ListBox_Tische.Visible = True
        ListBox_Tische.Items.Clear()
        Dim ZwischenString As String = ""
        For x As Integer = 1 To 2000
            If Trim(Tischliste(x).Name) <> "" Then
                ZwischenString = Strings.Right("00000" + FormatNumber(Tischliste(x).Summe, 2), 8)
                ListBox_Tische.Items.Add(x.ToString("0000") + " | " + ZwischenString + " | " + Tischliste(x).Name)
            End If
        Next
        Me.Enabled = True
        Cursor.Current() = System.Windows.Forms.Cursors.Default()
        ProgrammSettings.ArtDerTischAnsicht = 3
    End Sub

    ''' <summary>
    ''' In retail mode this opens booking 7. Otherwise it lists occupied tables (code 4).
    ''' </summary>
    Private Sub btn_belegteTische_Click(sender As System.Object, e As System.EventArgs) Handles btn_belegteTische.Click
        If My.Settings.Handelskassenmodus = True Then
            TischnummerString = "7"
            NummernEingabeZeigen()
            btn_oeffnen.PerformClick()
            Exit Sub
        End If
        LetzterNumerischerTischplan = 4

        TischAnsichtenAusblenden()
        Me.Enabled = False
        Cursor.Current() = System.Windows.Forms.Cursors.WaitCursor()
        Dim Result As String = LadeBelegteTischeTCP()
        If Result <> "" Then
            MsgBox(Result)
        End If
        ListBox_Tische.Visible = True
        ListBox_Tische.Items.Clear()
        Dim ZwischenString As String = ""
        For x As Integer = 1 To 2000
            If Tischliste(x).belegt = True Then
                ZwischenString = Strings.Right("00000" + FormatNumber(Tischliste(x).Summe, 2), 8)
                ListBox_Tische.Items.Add(x.ToString("0000") + " | " + ZwischenString + " | " + Tischliste(x).Name)
            End If

        Next
        Me.Enabled = True
        Cursor.Current() = System.Windows.Forms.Cursors.Default()
        ProgrammSettings.ArtDerTischAnsicht = 4

    End Sub

    ''' <summary>
    ''' In retail mode this opens booking 8. Otherwise it lists own tables (code 5), using the
    ''' belegt flags that LadeEigeneTischeTCP fills.
    ''' </summary>
    Private Sub btn_eigeneTische_Click(sender As System.Object, e As System.EventArgs) Handles btn_eigeneTische.Click
        If My.Settings.Handelskassenmodus = True Then
            TischnummerString = "8"
            NummernEingabeZeigen()
            btn_oeffnen.PerformClick()
            Exit Sub
        End If
        LetzterNumerischerTischplan = 5
        TischAnsichtenAusblenden()
        Me.Enabled = False
        Cursor.Current() = System.Windows.Forms.Cursors.WaitCursor()
        Dim Result As String = LadeEigeneTischeTCP()
        If Result <> "" Then
            MsgBox(Result)
        End If
        ListBox_Tische.Visible = True
        ListBox_Tische.Items.Clear()
        Dim ZwischenString As String = ""
        For x As Integer = 1 To 2000
            If Tischliste(x).belegt = True Then
                ZwischenString = Strings.Right("00000" + FormatNumber(Tischliste(x).Summe, 2), 8)
                ListBox_Tische.Items.Add(x.ToString("0000") + " | " + ZwischenString + " | " + Tischliste(x).Name)
            End If

        Next
        Me.Enabled = True
        Cursor.Current() = System.Windows.Forms.Cursors.Default()
        ProgrammSettings.ArtDerTischAnsicht = 5

    End Sub

    ''' <summary>
    ''' Turns TischnummerString into Tischnummer and updates both buttons. Example: typing 2, 0, 0,
    ''' 1 gives 2001, which exceeds 2000 and clears the entry on the last digit. Values from 1 to
    ''' 2000 give texts such as "T 12 öffnen". A value of 0 restores the bare texts that the open
    ''' and print handlers test for.
    ''' </summary>
    Public Sub NummernEingabeZeigen()
        Dim T_Zusatz As String = "T "
        If ProgrammSettings.Handelskassenmodus = True Then
            T_Zusatz = ""
        End If

        ' Empty input counts as 0, because CType throws on an empty string.
        If TischnummerString = "" Then
            TischnummerString = "0"
        End If
        Tischnummer = CType(TischnummerString, Integer)
        If Tischnummer > 2000 Then
            Tischnummer = 0
            TischnummerString = ""
        End If
        If Tischnummer > 0 And Tischnummer < 2001 Then
            btn_oeffnen.Text = T_Zusatz + Tischnummer.ToString + " öffnen"
            btn_Infobeleg.Text = T_Zusatz + Tischnummer.ToString + " Infobeleg"
            btn_oeffnen.Enabled = True
            btn_Infobeleg.Enabled = True
        Else
            btn_oeffnen.Text = "öffnen"
            btn_Infobeleg.Text = "Infobeleg"
            btn_oeffnen.Enabled = False
            btn_Infobeleg.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' The keypad OK opens the selected table, unless nothing is chosen or an open is already
    ''' running.
    ''' </summary>
    Private Sub btn_ok_Click(sender As System.Object, e As System.EventArgs) Handles btn_ok.Click
        If Trim(btn_oeffnen.Text) = "öffnen" Then
            Exit Sub
        End If
        If BefindetSichInTischOeffnen = True Then
            Exit Sub
        End If
        If btn_oeffnen.Enabled = True Then
            btn_oeffnen_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Each digit button appends its digit and revalidates. Example: 1 then 2 gives 12, and 0 then
    ''' 7 gives 7.
    ''' </summary>
    Private Sub btn_Nr7_Click(sender As System.Object, e As System.EventArgs) Handles btn_Nr7.Click
        If BefindetSichInTischOeffnen = True Then
            Exit Sub
        End If
        TischnummerString += "7"
        NummernEingabeZeigen()
    End Sub

    Private Sub btn_Nr8_Click(sender As System.Object, e As System.EventArgs) Handles btn_Nr8.Click
        If BefindetSichInTischOeffnen = True Then
            Exit Sub
        End If
        TischnummerString += "8"
        NummernEingabeZeigen()
    End Sub

    Private Sub btn_Nr9_Click(sender As System.Object, e As System.EventArgs) Handles btn_Nr9.Click
        If BefindetSichInTischOeffnen = True Then
            Exit Sub
        End If
        TischnummerString += "9"
        NummernEingabeZeigen()
    End Sub

    Private Sub btn_Nr4_Click(sender As System.Object, e As System.EventArgs) Handles btn_Nr4.Click
        If BefindetSichInTischOeffnen = True Then
            Exit Sub
        End If
        TischnummerString += "4"
        NummernEingabeZeigen()
    End Sub

    Private Sub btn_Nr5_Click(sender As System.Object, e As System.EventArgs) Handles btn_Nr5.Click
        If BefindetSichInTischOeffnen = True Then
            Exit Sub
        End If
        TischnummerString += "5"
        NummernEingabeZeigen()
    End Sub

    Private Sub btn_Nr6_Click(sender As System.Object, e As System.EventArgs) Handles btn_Nr6.Click
        If BefindetSichInTischOeffnen = True Then
            Exit Sub
        End If
        TischnummerString += "6"
        NummernEingabeZeigen()
    End Sub

    Private Sub btn_Nr1_Click(sender As System.Object, e As System.EventArgs) Handles btn_Nr1.Click
        If BefindetSichInTischOeffnen = True Then
            Exit Sub
        End If
        TischnummerString += "1"
        NummernEingabeZeigen()
    End Sub

    Private Sub btn_Nr2_Click(sender As System.Object, e As System.EventArgs) Handles btn_Nr2.Click
        If BefindetSichInTischOeffnen = True Then
            Exit Sub
        End If
        TischnummerString += "2"
        NummernEingabeZeigen()
    End Sub

    Private Sub btn_Nr3_Click(sender As System.Object, e As System.EventArgs) Handles btn_Nr3.Click
        If BefindetSichInTischOeffnen = True Then
            Exit Sub
        End If
        TischnummerString += "3"
        NummernEingabeZeigen()
    End Sub

    Private Sub btn_Nr0_Click(sender As System.Object, e As System.EventArgs) Handles btn_Nr0.Click
        If BefindetSichInTischOeffnen = True Then
            Exit Sub
        End If
        TischnummerString += "0"
        NummernEingabeZeigen()
    End Sub

    ''' <summary>
    ''' Clears the typed number, which NummernEingabeZeigen turns into 0 and the no-table state.
    ''' </summary>
    Private Sub btn_DEL_Click(sender As System.Object, e As System.EventArgs) Handles btn_DEL.Click
        If BefindetSichInTischOeffnen = True Then
            Exit Sub
        End If
        TischnummerString = ""
        NummernEingabeZeigen()
    End Sub

    ''' <summary>
    ''' The list widens to 600 while in use, and Zuklapptimer narrows it back to 273. Turning the
    ''' timer off and on restarts its countdown.
    ''' </summary>
    Private Sub ListBox_Tische_GotFocus(sender As Object, e As System.EventArgs) Handles ListBox_Tische.GotFocus
        ListBox_Tische.Width = 600
        Zuklapptimer.Enabled = False
        Zuklapptimer.Enabled = True
    End Sub

    ''' <summary>
    ''' Leaving the list collapses it at once and cancels the pending collapse.
    ''' </summary>
    Private Sub ListBox_Tische_Leave(sender As Object, e As System.EventArgs) Handles ListBox_Tische.Leave
        ListBox_Tische.Width = 273
        Zuklapptimer.Enabled = False
    End Sub

    Private Sub ListBox_Tische_LostFocus(sender As Object, e As System.EventArgs) Handles ListBox_Tische.LostFocus
        ListBox_Tische.Width = 273
        Zuklapptimer.Enabled = False
    End Sub

    ''' <summary>
    ''' Each click widens the list again and restarts the collapse countdown.
    ''' </summary>
    Private Sub ListBox_Tische_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ListBox_Tische.MouseClick
        ListBox_Tische.Width = 600
        Zuklapptimer.Enabled = False
        Zuklapptimer.Enabled = True
    End Sub

    ''' <summary>
    ''' Opens the row chosen by the first click, which already set Tischnummer through
    ''' SelectedIndexChanged.
    ''' </summary>
    Private Sub ListBox_Tische_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ListBox_Tische.MouseDoubleClick
        If Tischnummer = 0 Then
            Exit Sub

        End If
        btn_oeffnen_Click(sender, e)

    End Sub

    Private Sub ListBox_Tische_Move(sender As Object, e As System.EventArgs) Handles ListBox_Tische.Move
        ListBox_Tische.Width = 600
        Zuklapptimer.Enabled = False
        Zuklapptimer.Enabled = True
    End Sub

    ''' <summary>
    ''' Clearing the typed digits first means keypad input after a list pick starts a new number.
    ''' </summary>
    Private Sub ListBox_Tische_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ListBox_Tische.SelectedIndexChanged
        TischnummerString = ""
        If BefindetSichInTischOeffnen = True Then
            Exit Sub
        End If
        ' An index of -1 means no row is selected, as after the list is cleared.
        If ListBox_Tische.SelectedIndex < 0 Then
            Exit Sub
        End If
        Dim T_Zusatz As String = "T "
        If ProgrammSettings.Handelskassenmodus = True Then
            T_Zusatz = ""
        End If
        ' The first four characters are the zero-padded number the list loaders write. Example:
        ' "0012" gives 12.
        Tischnummer = CType(Strings.Left(ListBox_Tische.Items(ListBox_Tische.SelectedIndex), 4), Integer)
        btn_oeffnen.Text = T_Zusatz + Tischnummer.ToString + " öffnen"
        btn_Infobeleg.Text = T_Zusatz + Tischnummer.ToString + " Infobeleg"
        btn_oeffnen.Enabled = True
        btn_Infobeleg.Enabled = True
    End Sub

    ''' <summary>
    ''' Closing the form also stops the keep-alive timer through FormClosing.
    ''' </summary>
    Private Sub btn_abmelden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_abmelden.Click
        Me.Close()

    End Sub

    Private Sub btn_beenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    ''' <summary>
    ''' One-shot collapse: the timer disables itself after narrowing the list.
    ''' </summary>
    Private Sub Zuklapptimer_Tick(sender As System.Object, e As System.EventArgs) Handles Zuklapptimer.Tick
        ListBox_Tische.Width = 273
        Zuklapptimer.Enabled = False


    End Sub

    ''' <summary>
    ''' Opens booking 9. Load makes this button visible in retail mode, and unlike the other booking
    ''' buttons it has no mode check of its own.
    ''' </summary>
    Private Sub btn_Kunde9_Click(sender As System.Object, e As System.EventArgs) Handles btn_Kunde9.Click
        TischnummerString = "9"
        NummernEingabeZeigen()
        btn_oeffnen.PerformClick()
    End Sub
End Class
