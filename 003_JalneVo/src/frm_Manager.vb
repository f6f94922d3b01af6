''' <summary>
''' Manager form that shows battery charge and remaining time on load, unlocks all tables through
''' EntsperreAlleTische, and runs a repeating connection test that times ping round trips sent
''' through TCPSenden. TestAktiv is the only state kept between clicks: the test button starts the
''' loop when it is clear and clears it when set, so the running loop stops. While the test runs,
''' the unlock and close buttons are disabled, and every way out of the test turns them back on.
''' </summary>
Public Class frm_Manager

    Private TestAktiv As Boolean = False

    Private Sub frm_Manager_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        BatterieStand = PruefeBatteriestand()

        ' When PruefeBatteriestand reports 101 the battery label is left unchanged.
        If BatterieStand = 101 Then Exit Sub
        Dim myPowerStatus As System.Windows.Forms.PowerStatus = System.Windows.Forms.SystemInformation.PowerStatus
        ' BatteryLifeRemaining is in seconds, so dividing by 86400 gives a fraction of a day, e.g.
        ' 5400 s gives 0.0625, which FromOADate turns into 01:30.
        Dim minutes As Double = myPowerStatus.BatteryLifeRemaining * (1 / 86400)
        ' Timespan muss im Falle von 90 Minuten in 1:30 umgerechnet werden
        Dim timeSpan As DateTime = DateTime.FromOADate(minutes)
        Dim zeit As String
        zeit = timeSpan.ToString("HH:mm")
        ' -1 means the remaining time is unknown, e.g. while the device is charging.
        If myPowerStatus.BatteryLifeRemaining = -1 Then zeit = "unbekannt"
        ' BatteryLifePercent is a fraction from 0 to 1, so 0.75 shows as 75%.
        lbl_batterieinfo.Text = "Batterie: " & (myPowerStatus.BatteryLifePercent * 100).ToString & "% (" & zeit & " verbleibend)"

    End Sub

    Private Sub btn_beenden_Click(sender As Object, e As EventArgs) Handles btn_beenden.Click
        Me.Close()
    End Sub

    Private Sub btn_Entsperren_Click(sender As Object, e As EventArgs) Handles btn_Entsperren.Click
        Dim STATUS As String
        ' Form and cursor stay locked for the whole unlock call, and both branches below restore
        ' them.
        Me.Enabled = False
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        STATUS = EntsperreAlleTische()
        ' An empty status means success; any other text is the error message.
        If STATUS <> "" Then
            MsgBox(STATUS)
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Me.Enabled = True
        Else
            ' On success the count comes from Empfangsdaten.VALUE.
            lbl_Ausgabe.Text = "Es wurden " & Empfangsdaten.VALUE & " Tische entsperrt"
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Me.Enabled = True
        End If
    End Sub

    Private Sub btn_Verbindungstest_Click(sender As Object, e As EventArgs) Handles btn_Verbindungstest.Click
        ' das ist der Sendetest
        Dim ZeitStart As Integer
        Dim ZeitEnde As Integer
        Dim ZeitMax As Integer
        Dim ZeitMin As Integer
        Dim ZeitAktuell As Integer
        Dim farbe As Color
        Dim sendetext As String
        Dim empfang As String

        ListBox1.Items.Clear()

        ' A click during a running test cancels it, because clearing TestAktiv ends the Do While
        ' loop at its next check.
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
            Exit Sub
        End If

        TestAktiv = True
        btn_Verbindungstest.Text = "Verbindungstest abbrechen"
        btn_Entsperren.Enabled = False
        btn_beenden.Enabled = False

        ZeitMax = 0
        ZeitMin = 0
        ZeitEnde = 0
        ZeitAktuell = 0
        ZeitStart = 0

        ProgressBar1.Value = 1
        ProgressBar1.Maximum = 20
        ProgressBar1.Minimum = 1
        ProgressBar1.Visible = True

        Do While TestAktiv = True

            ' ZeitAktuell is still 0 on the first pass, so logging starts on the second pass, each
            ' entry holding the previous round's time and going to the top.
            If ZeitAktuell <> 0 Then
                ListBox1.Items.Insert(0, Now.ToString("HH:mm:ss") & ":   " & ZeitAktuell.ToString & " ms")
            End If

            lbl_status.Text = "Verbindungstest (4kb) läuft ..."
            lbl_status.ForeColor = Color.Black
            lbl_status.Visible = True

            warte(0.1)

            sendetext = "#" & ProgrammSettings.GeraeteID & "|" & "CMD_CONNTESTPING" & "|#"
            ' Masking drops the sign bit, so the tick value stays non-negative after
            ' Environment.TickCount wraps.
            ZeitStart = (Environment.TickCount And Integer.MaxValue)
            empfang = TCPSenden(sendetext)
            ZeitEnde = (Environment.TickCount And Integer.MaxValue)

            ' A COMFEHLER reply ends the test at once, showing the error in red and re-enabling
            ' the buttons.
            If empfang = "COMFEHLER" Then
                lbl_status.Text = GlobalCommError
                lbl_status.ForeColor = Color.Red

                TestAktiv = False
                btn_Verbindungstest.Text = "Verbindungstest starten"

                btn_Entsperren.Enabled = True
                btn_beenden.Enabled = True
                Exit Sub
            End If

            ' The bar steps twice per round and jumps back to 1 on reaching 20, so it cycles
            ' rather than filling.
            ProgressBar1.Value += 1
            If ProgressBar1.Value = ProgressBar1.Maximum Then ProgressBar1.Value = 1

            warte(0.1)
            ' Masking the difference keeps it right when the masked tick count wraps in between.
            ZeitAktuell = (ZeitEnde - ZeitStart) And Integer.MaxValue
            If ZeitAktuell > ZeitMax Then ZeitMax = ZeitAktuell
            ' A ZeitMin of 0 means no minimum yet, so the first measured time sets it.
            If ZeitAktuell < ZeitMin Or ZeitMin = 0 Then ZeitMin = ZeitAktuell

            lbl_status.ForeColor = Color.Black

            Label_aktuell.Text = ZeitAktuell.ToString & " ms"
            Label_minimal.Text = ZeitMin.ToString & " ms"
            Label_maximal.Text = ZeitMax.ToString & " ms"

            farbe = Color.Transparent
            ' Up to 500 ms is green and above is red, and the two cases cover every integer: 480
            ' gives green, 620 red.
            Select Case ZeitAktuell
                Case Is < 501
                    farbe = Color.LawnGreen
                Case Is > 500
                    farbe = Color.Red
            End Select

            Panel_aktuell.BackColor = farbe

            farbe = Color.Transparent
            Select Case ZeitMin
                Case Is < 501
                    farbe = Color.LawnGreen
                Case Is > 500
                    farbe = Color.Red
            End Select

            Panel_minimal.BackColor = farbe

            farbe = Color.Transparent
            Select Case ZeitMax
                Case Is < 501
                    farbe = Color.LawnGreen
                Case Is > 500
                    farbe = Color.Red
            End Select

            Panel_Maximal.BackColor = farbe


            ProgressBar1.Value += 1
            If ProgressBar1.Value = ProgressBar1.Maximum Then ProgressBar1.Value = 1

            warte(0.1)
        Loop

        ' Reached only after a cancel cleared TestAktiv.
        btn_Verbindungstest.Text = "Verbindungstest starten"
        btn_Entsperren.Enabled = True
        btn_beenden.Enabled = True

    End Sub

End Class
