' Startet die Kassen-Attrappe (mit der Hardware-ID dieses Rechners zugelassen) einmal je Testklasse.
Public Class KasseFixture
    Implements IDisposable
    ''' <summary>
    ''' xUnit creates this fixture once for HauptformTests through IClassFixture, so every test of
    ''' that class shares this one started Kasse and its port until Dispose runs after the class.
    ''' </summary>
    Public ReadOnly Kasse As KasseStandIn = KasseStandIn.Starte(DeviceHardwareID())
    ''' <summary>
    ''' Points the global settings at the shared Kasse on loopback and resets the flags; it runs
    ''' before each test because AntwortServer overwrites Serveradresse, Portnummer and TCPTimeout.
    ''' </summary>
    Public Sub Verbinde()
        ProgrammSettings.GeraeteID = "TABLET01"
        ProgrammSettings.Serveradresse = "127.0.0.1"
        ProgrammSettings.Portnummer = Kasse.Port
        ProgrammSettings.TCPTimeout = 10
        ' With True, TCPSenden repeats a connection that is reset (three requests in ModulTests),
        ' so retries are switched off for the form tests.
        ProgrammSettings.ZweimalVersuchen = False
        KommunikationsHinweis = False
        JalneVo.My.MySettings.Default.Handelskassenmodus = False
        JalneVo.My.MySettings.Default.Lizenzcode = ""
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        Kasse.Dispose()
    End Sub
End Class

Friend Module Hilfe
    ''' <summary>
    ''' Shortcut to the default form instances: assigning Nothing to a form property disposes that
    ''' instance, and the next read creates a fresh one.
    ''' </summary>
    Friend ReadOnly Property Formulare As JalneVo.My.MyProject.MyForms
        Get
            Return JalneVo.My.MyProject.Forms
        End Get
    End Property

    ' Ein modales Formular schließen, sobald es sichtbar ist (vorher beimZeigen ausführen).
    Friend Sub BeimZeigenSchliessen(f As Form, Optional beimZeigen As Action = Nothing)
        ' Declared as Nothing first so the lambda can name itself in RemoveHandler.
        Dim h As EventHandler = Nothing
        h = Sub(s, e)
                ' VisibleChanged also fires when the form is hidden, so only the change to visible
                ' is handled.
                If Not f.Visible Then Return
                ' Unhooked at once so the action and the Close run only for the first showing.
                RemoveHandler f.VisibleChanged, h
                ' Deferred through the message loop, so beimZeigen reads the form after it is on
                ' screen, and Close ends the modal display so the code that opened it returns.
                f.BeginInvoke(Sub()
                                  If beimZeigen IsNot Nothing Then beimZeigen()
                                  f.Close()
                              End Sub)
            End Sub
        AddHandler f.VisibleChanged, h
    End Sub

    ' Handler ohne öffentlichen Auslöser (MouseDown, LostFocus, Timer) aufrufen
    Friend Sub Rufe(f As Object, handler As String, Optional e As EventArgs = Nothing)
        ' Looks up a non-public instance method by name and calls it with the form as sender; a
        ' missing name leaves GetMethod returning Nothing and the call fails.
        f.GetType().GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f, If(e, EventArgs.Empty)})
    End Sub

    Friend Sub Anmelden(f As frm_Hauptform, code As String)
        ' Enters the code and clicks, so the login runs the same path as a user.
        f.TextBox_Benutzerkennung.Text = code
        f.btn_anmelden.PerformClick()
    End Sub
End Module

Public Class HauptformTests
    Implements IClassFixture(Of KasseFixture)
    Private ReadOnly f As frm_Hauptform

    Public Sub New(kasse As KasseFixture)
        ' xUnit builds a new HauptformTests for each test, so each one gets fresh settings, no
        ' logged-in PDABediener and a new frm_Hauptform after the old one is disposed.
        kasse.Verbinde()
        PDABediener = Nothing
        Formulare.frm_Hauptform = Nothing
        f = Formulare.frm_Hauptform
        f.Show()
    End Sub

    <Fact>
    Public Sub Geraeteinfo_zeigt_Demohinweis()
        f.Button1.PerformClick()
        Assert.Contains("HardwareID: " & DeviceHardwareID(), f.lbl_GeraeteID.Text)
        Assert.Contains("Server IP: 127.0.0.1:" & ProgrammSettings.Portnummer, f.lbl_GeraeteID.Text)
        Assert.EndsWith("DEMO - falsche Hardwareplattform", f.lbl_GeraeteID.Text)
        Assert.True(Demomodus)
        f.Close()
    End Sub

    <Fact>
    Public Sub Codetastatur_tippt_und_loescht()
        ' Digits are appended: 4, 0, 9 give "409".
        f.Button_4.PerformClick()
        f.Button_0.PerformClick()
        f.Button_9.PerformClick()
        Assert.Equal("409", f.TextBox_Benutzerkennung.Text)
        ' One press of del empties the whole code, not just the last digit.
        f.Button_del.PerformClick()
        Assert.Equal("", f.TextBox_Benutzerkennung.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub Anmeldung_abgewiesen_gesperrt_Manager_und_Abmelden()
        Anmelden(f, "9999")
        Assert.Equal("Anmeldecode zurückgewiesen", f.lbl_Fehlermeldung.Text)
        Assert.False(f.btn_Tischuebersicht.Enabled)
        ' A blocked user is also not logged in: Benutzer_ID stays 0 and the button keeps its text.
        Anmelden(f, "3333")
        Assert.Equal("Benutzer gesperrt", f.lbl_Fehlermeldung.Text)
        Assert.Equal(0, PDABediener.Benutzer_ID)
        Assert.Equal("anmelden", f.btn_anmelden.Text)
        ' der Manager bleibt im Anmeldeformular
        Anmelden(f, "1111")
        Assert.Equal("abmelden", f.btn_anmelden.Text)
        Assert.Equal("Chef", f.lbl_Benutzerkennungeingeben.Text)
        Assert.True(f.btn_Manager.Enabled)
        ' Clicking the same button while logged in logs off and disables the table overview again.
        f.btn_anmelden.PerformClick()
        Assert.Equal("anmelden", f.btn_anmelden.Text)
        Assert.Equal(0, PDABediener.Benutzer_ID)
        Assert.False(f.btn_Tischuebersicht.Enabled)
        f.Close()
    End Sub

    <Fact>
    Public Sub Kellner_geht_nach_Anmeldung_ueber_Start_in_die_Tischuebersicht()
        ' A fresh instance must exist before the hook, so that the Tischuebersicht shown by the
        ' login is the one that gets closed; the label text is copied before Close.
        Formulare.frm_Tischuebersicht = Nothing
        Dim ue = Formulare.frm_Tischuebersicht, demo = ""
        BeimZeigenSchliessen(ue, Sub() demo = ue.lbl_Demoversion.Text)
        Anmelden(f, "2222")
        Assert.EndsWith("DEMOVERSION", demo)
        Assert.True(Demomodus)
        Assert.False(TabletLizenzAufKasseVollversion)
        Assert.False(NichtZugelassen)
        Assert.Equal("Gaststube", Tischplanname(1))
        Assert.Equal("Fenster 1", Tischliste(1).Name)
        ' MenueEbenen maps a menu position to an index into PDAEbenen.
        Assert.Equal("Zahlung", PDAEbenen(MenueEbenen(4)).EbeneName)
        Assert.Equal("Bier 0,5", PDAFlexXTasten(1).Tastenbeschriftung)
        Assert.Contains(Artikelliste, Function(a) a.Artikelnummer = "A201" AndAlso a.FolgeartikelOpt = "M10,M11,M12,M13,M14")
        Assert.Equal("Happy Hour", Preisebenen(1).Bezeichnung)
        Assert.Equal("Kundenkarte", Zahlungsarten(6).Zahlungsterminal)
        Assert.False(f.lbl_Fehlermeldung.Visible)
        f.Close()
    End Sub

    <Fact>
    Public Sub Start_bricht_mit_dem_Fehlertext_der_Kasse_ab()
        ' The server redirects the port to itself, so the Start click talks to it instead of the
        ' shared Kasse, and its only answer is an error.
        Using server As New AntwortServer("#TABLET01|CMD_LOADSETTINGS|ERROR=Gerät unbekannt|#")
            ' Faking a logged-in waiter skips the login request, so the server sees exactly the
            ' one settings request.
            PDABediener.Benutzer_ID = 2
            f.btn_Tischuebersicht.Enabled = True
            f.btn_Tischuebersicht.PerformClick()
            Assert.Equal("Gerät unbekannt", f.lbl_Fehlermeldung.Text)
            Assert.True(f.Enabled)
            Assert.Single(server.Anfragen)
        End Using
        f.Close()
    End Sub
End Class
