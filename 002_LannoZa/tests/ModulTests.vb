' The rules the module's routines rest on.
Public Class ModulTests

    <Fact> Public Sub Antwort_wird_nach_den_Regeln_der_Kasse_zerlegt()
        ' Fields are split on "|"; DATA takes the rest of the reply, so the tab and "TABLE="
        ' inside it are not read as a key.
        EmpfangeneDatenAufteilen("#PDA1|CMD_USERLOGIN|OK|USER=2|VALUE=7|DATA=<x>" & vbTab & "TABLE=|#")
        Assert.True(Empfangsdaten.IstOk)
        Assert.Equal(2, Empfangsdaten.USER)
        Assert.Equal("7", Empfangsdaten.VALUE)
        Assert.Equal("<x>" & vbTab & "TABLE=", Empfangsdaten.DATA)
        Assert.Equal("", Empfangsdaten.Fehlermeldung)
        ' A key at the very start does not count; an error text goes to GlobalCommError.
        EmpfangeneDatenAufteilen("OK|ERROR=Tisch gesperrt|#")
        ' USER is 0 here though the call before set 2, so each call starts from cleared fields.
        Assert.False(Empfangsdaten.IstOk)
        Assert.Equal(0, Empfangsdaten.USER)
        Assert.Equal("Tisch gesperrt", Empfangsdaten.Fehlermeldung)
        Assert.Equal("Tisch gesperrt", GlobalCommError)
    End Sub

    <Fact> Public Sub TCPSenden_Fehler_und_Antwort_ohne_Abschluss()
        ProgrammSettings.Serveradresse = "bonitserver"
        ' A host name instead of an address is refused with COMFEHLER, and the address is named in
        ' GlobalCommError.
        Assert.Equal("COMFEHLER", TCPSenden("#PDA1|CMD_CONNECTIONTEST|#"))
        Assert.Equal("IP-Adresse bonitserver ist nicht korrekt!", GlobalCommError)
        ' A register that closes without "|#" ends the wait: the reply is incomplete.
        Dim anfrage = EinmalKasse("#PDA1|OK")
        Assert.Equal("COMFEHLER", TCPSenden("#PDA1|CMD_CONNECTIONTEST|#"))
        Assert.Equal("Antwort der Kasse unvollständig", GlobalCommError)
        Assert.Equal("#PDA1|CMD_CONNECTIONTEST|#", anfrage())
    End Sub

    ' A register for one request: answers it with antwort; the function gives the request.
    Private Shared Function EinmalKasse(ByVal antwort As String) As Func(Of String)
        ' Port 0 lets the system pick a free port, read back below.
        Dim horcher As New TcpListener(IPAddress.Loopback, 0)
        Dim anfrage As String = ""
        horcher.Start()
        Dim kasse As New Threading.Thread(Sub()
                                              Using c = horcher.AcceptTcpClient()
                                                  Dim puffer(9999) As Byte
                                                  ' A single Read of up to 10000 bytes is taken as the
                                                  ' whole request, decoded as code page 1252.
                                                  anfrage = Text.Encoding.GetEncoding(1252).GetString(puffer, 0, c.GetStream().Read(puffer, 0, 10000))
                                                  Dim a = Text.Encoding.GetEncoding(1252).GetBytes(antwort)
                                                  c.GetStream().Write(a, 0, a.Length)
                                              End Using
                                              ' The listener stops after one client, so each
                                              ' EinmalKasse serves one request.
                                              horcher.Stop()
                                          End Sub)
        kasse.Start()
        ProgrammSettings.Serveradresse = "127.0.0.1"
        ' The settings must point here before TCPSenden is called.
        ProgrammSettings.Portnummer = CType(horcher.LocalEndpoint, IPEndPoint).Port
        Return Function()
                   ' Join waits for the thread, so anfrage is filled before it is returned.
                   kasse.Join()
                   Return anfrage
               End Function
    End Function

    <Fact> Public Sub ResizeControls_skaliert_auf_die_Formgroesse_und_bleibt_dabei()
        Using f As New Form With {.ClientSize = New Size(480, 800)}
            Dim b As New Button With {.Bounds = New Rectangle(10, 20, 100, 40)}
            f.Controls.Add(b)
            Dim breite As Integer = 240, hoehe As Integer = 400
            ' Both sizes are passed by reference: the factors are 480 / 240 = 2 and 800 / 400 = 2,
            ' so (10, 20, 100, 40) becomes (20, 40, 200, 80), and breite and hoehe are set to the
            ' form's size.
            ResizeControls(f, breite, hoehe)
            Assert.Equal(New Rectangle(20, 40, 200, 80), b.Bounds)
            ' The second call now compares 480 with 480, a factor of 1, so the bounds stay.
            ResizeControls(f, breite, hoehe)
            Assert.Equal(New Rectangle(20, 40, 200, 80), b.Bounds)
            Assert.Equal(480, breite)
        End Using
    End Sub

    <Fact> Public Sub Ohne_Akku_fragt_das_Geraet_als_Demo_an()
        ' Mono tells no power status: the PDA counts as a device without a battery (101).
        If Type.GetType("Mono.Runtime") Is Nothing Then Return
        Dim status As New SYSTEM_POWER_STATUS_EX
        ' On Mono the power call returns 0, so PruefeBatteriestand reports 101.
        Assert.Equal(0, GetSystemPowerStatusEx(status, False))
        Assert.Equal(101, PruefeBatteriestand())
        PDABediener.Benutzer_ID = 2
        Dim anfrage = EinmalKasse("#PDA1|CMD_LOADSETTINGS|OK|DATA=KasseRevisionsnummer" & vbTab & "003" & vbTab & "|#")
        Assert.StartsWith("Unterschiedliche Programmversionen", LadeSettingsTCP())
        ' The request carries USER from PDABediener, VALUE=TABLETDEMO for a device without
        ' battery, and the hardware ID as DATA.
        Assert.Equal("#" & ProgrammSettings.GeraeteID & "|CMD_LOADSETTINGS|USER=2|VALUE=TABLETDEMO|DATA=" & DeviceHardwareID() & "|#", anfrage())
    End Sub
End Class
