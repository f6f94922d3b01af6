' The start of 001: articles with a dispenser number and the operators loaded from the data folder.
Public Class StartTests
    Implements IDisposable
    ''' <summary>
    ''' Made per test; NeuerDatenordner points the settings at it before any form loads.
    ''' </summary>
    ReadOnly Daten As String = NeuerDatenordner()

    Public Sub New()
        ' Autostart and a minimised start stay off unless a test turns them on.
        Einstellungen.syncsofortstarten = False
        Einstellungen.minimiert = False
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        PririLor.My.MyProject.Forms.frm_Hauptform = Nothing
        Directory.Delete(Daten, True)
    End Sub

    <Fact>
    Sub Der_Start_laedt_die_Schankanlagenartikel_und_die_Bediener()
        Dim Form As frm_Hauptform = Hauptform()
        ' The title ends with the number of articles loaded from the example rows, and article 900
        ' of those rows is not among them.
        Assert.EndsWith("[7 Artikel]", Form.Text)
        Assert.DoesNotContain(mdl_Datenbank.Artikelliste, Function(a) a.Artikelnummer = "900")
        Assert.Equal("Anna", mdl_Datenbank.Bediener(1).Name)
        Assert.Equal("2222", mdl_Datenbank.Bediener(2).AnmeldeCode1)
    End Sub

    ' Without a window manager (Xvfb) X never shows a window minimised, so the Load handler runs here
    ' before the form has a window.
    <Fact>
    Sub Minimiert_startet_das_Fenster_minimiert()
        Einstellungen.minimiert = True
        PririLor.My.MyProject.Forms.frm_Hauptform = Nothing
        Dim Form As frm_Hauptform = PririLor.My.MyProject.Forms.frm_Hauptform
        ' The handler is private, hence NonPublic or Instance; invoking it directly runs Load on a
        ' form that was never shown.
        GetType(frm_Hauptform).GetMethod("frm_Hauptform_Load", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Form, {Nothing, EventArgs.Empty})
        Assert.Equal(FormWindowState.Minimized, Form.WindowState)
    End Sub

    ' A manager gets every right; a block clears them afterwards, also for a manager.
    <Fact>
    Sub Manager_und_Sperre_ueberschreiben_die_Rechte()
        ' Operator 3 is a manager with Revierzwang and SofortstornoVerbieten set; operator 4 is a
        ' blocked manager.
        Ausfuehren(Path.Combine(Daten, "User.mdb"), "INSERT INTO bediener (ID, Name, ManagerRecht, gesperrt, Revierzwang, RevierzwangVonTisch, SofortstornoVerbieten, IstNurManager, ArbeitsZeitAngemeldet) VALUES (3, 'Chef', TRUE, FALSE, TRUE, 5, TRUE, TRUE, FALSE), (4, 'Gesperrt', TRUE, TRUE, FALSE, 0, FALSE, TRUE, TRUE)")
        mdl_Datenbank.LadeBedienerDatenbank()
        ' Sixteen flags that are each true when the right is granted; the two restrictions are
        ' negated so all of them read the same way.
        Dim Rechte = Function(b As mdl_Datenbank.BedienerStructure) New Boolean() {b.StornoRecht, b.PreisAenderungsRecht, b.TagesAbschlussRecht, b.MonatsAbschlussRecht, b.BerichteRecht, b.LagerzugangsRecht, b.TischrueckholungsRecht, b.ArtikelAenderungsRecht, b.BenutzerSetupRecht, b.UmsatzanzeigeRecht, b.AlleTischnummernRecht, b.Sonderberechtigung1, b.Sonderberechtigung2, b.Sonderberechtigung3, Not b.Revierzwang, Not b.SofortstornoVerbieten}
        Dim Chef = mdl_Datenbank.Bediener(3), Gesperrt = mdl_Datenbank.Bediener(4)
        Assert.All(Rechte(Chef), Sub(r) Assert.True(r))
        Assert.Equal(5, Chef.RevierzwangVonTisch)
        Assert.True(Chef.IstNurManager)
        Assert.All(Rechte(Gesperrt), Sub(r) Assert.False(r))
        Assert.True(Gesperrt.ManagerRecht)
        ' The block clears IstNurManager too, but ManagerRecht and ArbeitsZeitAngemeldet stay as
        ' stored.
        Assert.False(Gesperrt.IstNurManager)
        Assert.True(Gesperrt.ArbeitsZeitAngemeldet)
    End Sub

    <Fact>
    Sub Ein_geloeschter_Bediener_behaelt_nach_dem_Neuladen_weder_Codes_noch_Rechte()
        ' Loads the operators once through the form, so operator 1 has codes and rights before the
        ' reload.
        Hauptform()
        Ausfuehren(Path.Combine(Daten, "User.mdb"), "DELETE FROM bediener WHERE ID = 1")
        mdl_Datenbank.LadeBedienerDatenbank()
        ' Appending "" turns a Nothing code into "", so the check passes whether the field was
        ' cleared to Nothing or to an empty string.
        Assert.Equal("", mdl_Datenbank.Bediener(1).AnmeldeCode1 & "")
        Assert.False(mdl_Datenbank.Bediener(1).ManagerRecht)
    End Sub

    ' A single article is reloaded like the full list, text columns that are Null (here EAN) included.
    <Fact>
    Sub Ein_einzelner_Artikel_wird_mit_leeren_Textspalten_neu_geladen()
        Hauptform()
        Ausfuehren(Path.Combine(Daten, "Artikel.mdb"), "UPDATE artikel SET Artikelbezeichnung = 'Cola 0,33l' WHERE Artikelnummer = '101'")
        ' Reloads article 101 alone; the assertions find it at index 1 of Artikelliste.
        mdl_Datenbank.LadeArtikelDatenbank(1, "101")
        Assert.Equal("Cola 0,33l", mdl_Datenbank.Artikelliste(1).Artikelbezeichnung)
        Assert.Equal("", mdl_Datenbank.Artikelliste(1).EAN)
    End Sub
End Class
