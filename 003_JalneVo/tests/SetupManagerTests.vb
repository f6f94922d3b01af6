Public Class SetupManagerTests
    Implements IClassFixture(Of KasseFixture)
    Private ReadOnly kasse As KasseStandIn

    Public Sub New(fixture As KasseFixture)
        fixture.Verbinde()
        kasse = fixture.Kasse
        ' A non-zero Benutzer_ID stands for a logged-in operator; frm_Hauptform refuses the table
        ' overview while it is 0.
        PDABediener.Benutzer_ID = 1
    End Sub

    <Fact>
    Public Sub Setup_speichert_testet_Verbindung_und_Lizenzcode()
        Formulare.frm_Setup = Nothing
        Dim s = Formulare.frm_Setup
        s.Show()
        ' ein leerer Port wird abgewiesen, bevor eine Einstellung übernommen wird
        ProgrammSettings.Portnummer = kasse.Port
        s.TextBox_Servername.Text = "127.0.0.2"
        s.TextBox_Portnummer.Text = ""
        s.btn_Test.PerformClick()
        ' The status names the port and the close button stays usable, while address and port keep
        ' the fixture's values although the name box shows 127.0.0.2.
        Assert.Equal("Portnummer ungültig", s.lbl_status.Text)
        Assert.True(s.btn_beenden.Enabled)
        Assert.Equal(("127.0.0.1", kasse.Port), (ProgrammSettings.Serveradresse, ProgrammSettings.Portnummer))
        s.TextBox_Servername.Text = "127.0.0.1"
        s.TextBox_Portnummer.Text = kasse.Port.ToString
        s.ComboBox_DeviceID.Text = "DEVICE03"
        s.CheckBox_Handelskassenmodus.Checked = True
        ' 3000 bis 6000 ms sind nicht wählbar
        s.ComboBox_timeout.SelectedIndex = 1
        ' Picking index 1 lands on index 4, which the asserts below find stored as TCPTimeout 7.
        Assert.Equal(4, s.ComboBox_timeout.SelectedIndex)
        s.btn_Test.PerformClick()
        ' A successful test shows OK plus the round trip in milliseconds, and only then are port,
        ' device ID, timeout and till mode found in My.Settings and ProgrammSettings.
        Assert.Matches("^Verbindungsstatus: OK\r\nDauer: \d+ ms$", s.lbl_status.Text)
        Assert.Equal(kasse.Port, JalneVo.My.MySettings.Default.Portnummer)
        Assert.Equal("DEVICE03", ProgrammSettings.GeraeteID)
        Assert.Equal(7, JalneVo.My.MySettings.Default.TCPTimeout)
        Assert.True(JalneVo.My.MySettings.Default.Handelskassenmodus)
        Assert.True(ProgrammSettings.Handelskassenmodus)
        s.txt_lizenzcode.Text = "12345-67890123-45"
        Rufe(s, "txt_lizenzcode_LostFocus")
        Assert.Equal("12345-67890123-45", JalneVo.My.MySettings.Default.Lizenzcode)
        ' ein falscher Lizenzcode lässt den Demomodus bestehen
        Assert.Equal("", LadeSettingsTCP())
        Assert.False(TabletLizenzAufKasseVollversion)
        s.btn_beenden.PerformClick()
        Assert.False(s.Visible)
    End Sub

    <Fact>
    Public Sub Manager_entsperrt_alle_Tische()
        ' Opening table 12 leaves exactly one table locked, so the unlock count is 1.
        Assert.Equal("", Opentable(12))
        Formulare.frm_Manager = Nothing
        Dim m = Formulare.frm_Manager
        m.Show()
        m.btn_Entsperren.PerformClick()
        Assert.Equal("Es wurden 1 Tische entsperrt", m.lbl_Ausgabe.Text)
        Assert.True(kasse.WarteAufAusgabe("Alle Tische entsperrt (1)"))
        m.Close()
    End Sub

    <Fact>
    Public Sub Manager_Verbindungstest_laeuft_bis_zum_zweiten_Klick()
        Using server As New AntwortServer("#TABLET01|CMD_CONNTESTPING|OK|DATA=" & New String("X"c, 4096) & "|#")
            Formulare.frm_Manager = Nothing
            Dim m = Formulare.frm_Manager
            m.Show()
            ' The first click below does not return until the test loop stops; this timer clicks
            ' the button a second time after 1.5 s to stop it.
            Dim stopp As New Timer With {.Interval = 1500}
            AddHandler stopp.Tick, Sub()
                                       stopp.Stop()
                                       m.btn_Verbindungstest.PerformClick()
                                   End Sub
            stopp.Start()
            m.btn_Verbindungstest.PerformClick()
            Assert.Equal("Verbindungstest starten", m.btn_Verbindungstest.Text)
            Assert.True(server.Anfragen.Count >= 2)
            Assert.All(server.Anfragen, Sub(a) Assert.Equal("#TABLET01|CMD_CONNTESTPING|#", a))
            Assert.EndsWith(" ms", m.Label_maximal.Text)
            Assert.True(m.btn_beenden.Enabled)
            m.Close()
        End Using
    End Sub
End Class
