''' <summary>
''' Form that unlocks all tables in one call and runs a repeating connection test, which times a
''' ping command sent over TCP. The test loop runs inside the click handler of its own button.
''' TestAktiv is the shared flag: a second click on that button clears it, and the loop then ends.
''' The unlock and exit buttons stay disabled while the test runs. Each round measures one round
''' trip in milliseconds, tracks the minimum and maximum, and colours three panels against a 500 ms
''' threshold.
''' </summary>
Public Class frm_Manager

    ''' <summary>
    ''' True only while the connection test loop runs; the loop condition reads it each round.
    ''' </summary>
    Private TestAktiv As Boolean = False

    Private Sub PictureBox_Keyboard_Click(sender As Object, e As EventArgs) Handles PictureBox_Keyboard.Click
        Call ZeigeOnScreenTastatur()
    End Sub

    Private Sub frm_Manager_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lbl_Copyright.Text = Chr(169) & Now.Year.ToString & " torlevia.at Software"
        lbl_Version.Text = "Release 08.05.2020 (Rev.004)"
    End Sub

    Private Sub btn_beenden_Click(sender As Object, e As EventArgs) Handles btn_beenden.Click
        Close()
    End Sub

    Private Sub btn_Entsperren_Click(sender As Object, e As EventArgs) Handles btn_Entsperren.Click
        ' The form stays disabled during the blocking unlock call so no second action can start;
        ' both branches below re-enable it.
        Enabled = False
        Cursor.Current = Cursors.WaitCursor

        Dim ErrorStatus As String
        ' An empty string means success; any other text is shown to the user as the error.
        ErrorStatus = EntsperreAlleTische()
        If ErrorStatus <> "" Then
            MsgBox(ErrorStatus)
            Cursor.Current = Cursors.Default
            Enabled = True
        Else
            lbl_Ausgabe.Text = "Es wurden " & Empfangsdaten.VALUE & " Tische entsperrt"
            Cursor.Current = Cursors.Default
            Enabled = True
        End If
    End Sub

    Private Sub btn_Verbindungstest_Click(sender As Object, e As EventArgs) Handles btn_Verbindungstest.Click
        ListBox1.Items.Clear()
        ' A click while the test runs only clears the flag and resets the controls; the loop still
        ' running in the earlier invocation sees the flag and exits.
        If TestAktiv = True Then
            TestAktiv = False
            btn_Verbindungstest.Text = "Verbindungstest starten"
            lbl_status.Text = ""
            ProgressBar1.Value = 1
            ProgressBar1.Visible = False
            btn_Entsperren.Enabled = True
            btn_Verbindungstest.Enabled = True
            btn_beenden.Enabled = True
            lbl_status.Text = "Test: 4kb Blöcke werden übertragen"
        Else
            TestAktiv = True
            btn_Verbindungstest.Text = "Verbindungstest abbrechen"
            btn_Entsperren.Enabled = False
            btn_beenden.Enabled = False
            Dim minimal As Integer = 0
            Dim maximal As Integer = 0
            Dim Ende As Integer
            Dim differenz As Integer = 0
            ProgressBar1.Value = 1
            ProgressBar1.Maximum = 20
            ProgressBar1.Minimum = 1
            ProgressBar1.Visible = True

            ' On the first pass differenz is still 0, so no history entry is added; later passes
            ' insert the previous round's time at the top of the list.
            Do Until TestAktiv = False
                If differenz <> 0 Then
                    ListBox1.Items.Insert(0, Now.ToString("HH:mm:ss") & ":   " & differenz.ToString & " ms")
                End If

                lbl_status.Text = "Verbindungstest (4kb) läuft ..."
                lbl_status.ForeColor = Color.Black
                lbl_status.Visible = True

                Call warte(0.1)     'gibt dem Label Zeit sich zu aktualisieren und dem User die Möglichkeit den Test abzubrechen
                Dim commandstringTCP As String = "#" & ProgrammSettings.GeraeteID & "|" & "CMD_CONNTESTPING|#"
                ' Masking with Integer.MaxValue clears the sign bit, so the tick value stays
                ' non-negative even when TickCount itself has gone negative.
                Dim Anfang As Integer = System.Environment.TickCount And Integer.MaxValue
                Dim antwort As String = TCPSenden(commandstringTCP)
                Ende = System.Environment.TickCount And Integer.MaxValue

                ' On a communication failure the test stops at once; the buttons are restored here
                ' because Exit Sub skips the reset after the loop.
                If antwort = "COMFEHLER" Then
                    lbl_status.Text = GlobalCommError
                    lbl_status.ForeColor = Color.Red

                    TestAktiv = False
                    btn_Verbindungstest.Text = "Verbindungstest starten"
                    btn_Entsperren.Enabled = True
                    btn_beenden.Enabled = True
                    Exit Sub
                End If

                ProgressBar1.Value += 1
                If ProgressBar1.Value = ProgressBar1.Maximum = True Then
                    ProgressBar1.Value = 1
                End If
                Call warte(0.1)
                differenz = Ende - Anfang
                If differenz > maximal Then
                    maximal = differenz
                End If

                ' A minimal of 0 counts as not yet set, so the first measured time becomes the
                ' minimum; a round measured as 0 ms would be replaced by the next one.
                If differenz < minimal Or minimal = 0 Then
                    minimal = differenz
                End If

                lbl_status.ForeColor = Color.Black
                Label_aktuell.Text = differenz.ToString & " ms"
                Label_minimal.Text = minimal.ToString & " ms"
                Label_maximal.Text = maximal.ToString & " ms"

                Dim Farbe As Color = Color.Transparent
                ' 500 ms is the cutoff: 500 gives green and 501 gives red. Farbe is reused for all
                ' three panels.
                Select Case differenz
                    Case Is < 501
                        Farbe = Color.LawnGreen
                    Case Is > 500
                        Farbe = Color.Red
                End Select
                Panel_aktuell.BackColor = Farbe

                Select Case minimal
                    Case Is < 501
                        Farbe = Color.LawnGreen
                    Case Is > 500
                        Farbe = Color.Red
                End Select
                Panel_minimal.BackColor = Farbe

                Select Case maximal
                    Case Is < 501
                        Farbe = Color.LawnGreen
                    Case Is > 500
                        Farbe = Color.Red
                End Select
                Panel_Maximal.BackColor = Farbe

                ProgressBar1.Value += 1
                If ProgressBar1.Value = ProgressBar1.Maximum = True Then
                    ProgressBar1.Value = 1
                End If
                Call warte(0.1)
            Loop
            ' Reached once TestAktiv has been cleared; restores the button caption and re-enables
            ' the unlock and exit buttons.
            btn_Verbindungstest.Text = "Verbindungstest starten"
            btn_Entsperren.Enabled = True
            btn_beenden.Enabled = True
        End If
    End Sub


End Class
