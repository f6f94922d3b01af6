' Loads article and operator records from two Jet (Access) databases in the configured data
' directory into module-level arrays that the rest of the program reads. LadeArtikelDatenbank
' either rebuilds all of Artikelliste from the artikel table or refreshes one slot with a single
' article. LadeBedienerDatenbank rebuilds Bediener from the bediener table and then adjusts
' permissions: manager rows gain every right, and locked rows lose them. Both methods copy columns
' field by field from an OleDbDataReader. Text columns are mostly made Null-tolerant, while
' numeric and flag columns are converted directly and so need real values.
Imports System.Data.OleDb
Imports System.IO
Module mdl_Datenbank
    Public TempArtikelStruct As ArtikelStructure
    ''' <summary>
    ''' Upper bound, not a count: Bediener is declared with slots 0 through 201 (202 entries), and
    ''' LadeBedienerDatenbank indexes it directly by each row's ID column, so IDs must fall in that
    ''' range.
    ''' </summary>
    Public MaxBedienerAnzahlEver As Integer = 201
    Public Bediener(MaxBedienerAnzahlEver) As BedienerStructure

    ''' <summary>
    ''' Artikelliste gets slots 0 through 100000; the full load starts filling at 1, so it can hold
    ''' at most 100000 rows and slot 0 stays empty.
    ''' </summary>
    Public MaxArtikelAnzahlEver As Integer = 100000
    ''' <summary>
    ''' Starts at 10001 but is overwritten by a full load with one past the last filled slot, so
    ''' filled entries run from 1 to MaxArtikelAnzahlLoaded - 1.
    ''' </summary>
    Public MaxArtikelAnzahlLoaded As Integer = 10001
    Public Artikelliste(MaxArtikelAnzahlEver) As ArtikelStructure

    ''' <summary>
    ''' Marked Serializable so whole structures or arrays of them can be handed to .NET serializers.
    ''' </summary>
    <Serializable()> _
    Public Structure BedienerStructure
        Dim Benutzer_ID As Integer
        Dim Name As String
        Dim AnmeldeCode1 As String
        Dim AnmeldeCode2 As String
        Dim AnmeldeCode3 As String
        Dim BenutzerBild_memo As String
        Dim Finger1_memo As String
        Dim Finger2_memo As String
        Dim Finger3_memo As String
        Dim gesperrt As Boolean

        Dim ManagerRecht As Boolean
        Dim StornoRecht As Boolean
        Dim PreisAenderungsRecht As Boolean
        Dim TagesAbschlussRecht As Boolean
        Dim MonatsAbschlussRecht As Boolean
        Dim BerichteRecht As Boolean
        Dim LagerzugangsRecht As Boolean
        Dim TischrueckholungsRecht As Boolean
        Dim ArtikelAenderungsRecht As Boolean
        Dim BenutzerSetupRecht As Boolean
        Dim UmsatzanzeigeRecht As Boolean

        Dim AlleTischnummernRecht As Boolean
        Dim Sonderberechtigung1 As Boolean
        Dim Sonderberechtigung2 As Boolean
        Dim Sonderberechtigung3 As Boolean

        Dim Revierzwang As Boolean
        Dim RevierzwangVonTisch As Integer
        Dim RevierzwangBisTisch As Integer

        Dim SofortstornoVerbieten As Boolean
        Dim ArbeitsZeitAngemeldet As Boolean
        Dim IstNurManager As Boolean

        Dim LetzteAenderung As Date

        Dim Provision As Double
    End Structure

    <Serializable()> _
    Public Structure ArtikelStructure
        Dim Artikelnummer As String
        Dim Artikelbezeichnung As String
        Dim Artikelgruppe As String
        Dim Speisenfolge As String
        Dim Zusatztext As String
        Dim EAN As String
        Dim FarbeGroesseInfo As String
        Dim Bondrucker1 As String
        Dim Bondrucker2 As String
        Dim Preis1 As Double
        Dim Preis2 As Double
        Dim Preis3 As Double
        Dim Preis4 As Double
        Dim Preis5 As Double
        Dim Preis6 As Double
        Dim Steuer1 As Double
        Dim Steuer2 As Double
        Dim Steuer3 As Double
        Dim Steuer4 As Double
        Dim Steuer5 As Double
        Dim Steuer6 As Double
        Dim EK As Double
        Dim VariablerVerkaufspreis As Boolean
        Dim Lieferant As String

        Dim Lager1 As Double
        Dim Lager2 As Double
        Dim Lager3 As Double

        Dim Mindestlagerstand As Double
        Dim LagerstandInfo As String

        Dim LagerstandAufTaste As Boolean

        Dim Gebinde As String
        Dim Gutschein As Boolean
        Dim Modifikator As Boolean
        Dim Schankanlagennummer As String
        Dim AllergeneInfo As String
        Dim LetzteAenderung As Date

        Dim Folgeartikel As String
        Dim FolgeartikelOpt As String
        Dim NurFolgeArtikel As Boolean
        Dim KuechenDisplay As Boolean

        Dim MengenStaffel As Double
        Dim MengenProzent As Double
    End Structure
    ''' <summary>
    ''' With Artikelindex = 0 the whole artikel table, optionally filtered or sorted by SQLString,
    ''' replaces Artikelliste; with any other index only the row whose Artikelnummer matches is
    ''' copied into slot Artikelindex.
    ''' </summary>
    Public Sub LadeArtikelDatenbank(ByVal Artikelindex As Integer, ByVal Artikelnummer As String, Optional ByVal SQLString As String = "")
        ' Not binds to the comparison only, so this reads (Artikelindex <> 0) And (Artikelnummer =
        ' ""): a call such as (5, "") returns at once, while (0, "") still performs the full load.
        If Not Artikelindex = 0 And Artikelnummer = "" Then
            Exit Sub
        End If
        ' If Artikel.mdb is missing, a message box is shown and the method returns before touching
        ' Artikelliste, so previously loaded articles remain usable.
        Dim ArtikelDBfi As New System.IO.FileInfo(System.IO.Path.Combine(My.Settings.flexX_Datenverzeichnis, "Artikel.mdb"))
        If Not ArtikelDBfi.Exists = True Then
            MsgBox("Artikel.mdb im angegebenen Verzeichnis nicht gefunden!")
            Exit Sub
        End If

        ' The data source path is built the same way as in the existence check above, so both
        ' refer to the same file.
        Dim ArtikelOleDbConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path.Combine(My.Settings.flexX_Datenverzeichnis, "Artikel.mdb") & "; Jet OLEDB:Database Password=;")
        Dim ArtikelOleDbCommand As New OleDbCommand
        ' The full load starts counting at 1, which leaves slot 0 free; the single-row branch
        ' replaces this value with Artikelindex.
        Dim index As Integer = 1
        ArtikelOleDbCommand.Connection = ArtikelOleDbConnection
        If Artikelindex = 0 Then
            ' SQLString is appended directly after the table name with no separator, so a caller
            ' must begin it with a space, for example " ORDER BY Artikelnummer"; the default empty
            ' string selects every row.
            ArtikelOleDbCommand.CommandText = "SELECT * FROM artikel" & SQLString
            ArtikelOleDbConnection.Open()

            Dim reader As OleDbDataReader = ArtikelOleDbCommand.ExecuteReader()
            ' ReDim without Preserve throws away every earlier entry, so articles removed from the
            ' table do not survive a reload in stale slots.
            ReDim Artikelliste(MaxArtikelAnzahlEver)
            While reader.Read()
                ' These two text columns are assigned without & "", unlike the ones below, so they
                ' must hold a value for the string conversion to succeed.
                Artikelliste(index).Artikelnummer = reader("Artikelnummer")
                Artikelliste(index).Artikelbezeichnung = reader("Artikelbezeichnung")
                ' Appending "" turns a DBNull column into an empty string, so optional text fields
                ' never end up as DBNull.
                Artikelliste(index).Artikelgruppe = reader("Artikelgruppe") & ""
                Artikelliste(index).Speisenfolge = reader("Speisenfolge") & ""
                Artikelliste(index).Zusatztext = reader("Zusatztext") & ""
                Artikelliste(index).EAN = reader("EAN") & ""
                Artikelliste(index).FarbeGroesseInfo = reader("FarbeGroesseInfo") & ""
                Artikelliste(index).Bondrucker1 = reader("Bondrucker1") & ""
                Artikelliste(index).Bondrucker2 = reader("Bondrucker2") & ""
                ' CDbl and CBool cannot convert DBNull, so every price, tax, stock and flag column
                ' must be filled in for the row to load.
                Artikelliste(index).Preis1 = CDbl(reader("Preis1"))
                Artikelliste(index).Preis2 = CDbl(reader("Preis2"))
                Artikelliste(index).Preis3 = CDbl(reader("Preis3"))
                Artikelliste(index).Preis4 = CDbl(reader("Preis4"))
                Artikelliste(index).Preis5 = CDbl(reader("Preis5"))
                Artikelliste(index).Preis6 = CDbl(reader("Preis6"))
                Artikelliste(index).Steuer1 = CDbl(reader("Steuer1"))
                Artikelliste(index).Steuer2 = CDbl(reader("Steuer2"))
                Artikelliste(index).Steuer3 = CDbl(reader("Steuer3"))
                Artikelliste(index).Steuer4 = CDbl(reader("Steuer4"))
                Artikelliste(index).Steuer5 = CDbl(reader("Steuer5"))
                Artikelliste(index).Steuer6 = CDbl(reader("Steuer6"))
                Artikelliste(index).EK = CDbl(reader("EK"))
                Artikelliste(index).VariablerVerkaufspreis = CBool(reader("VariablerVerkaufspreis"))
                Artikelliste(index).Lieferant = reader("Lieferant") & ""
                Artikelliste(index).Lager1 = CDbl(reader("Lager1"))
                Artikelliste(index).Lager2 = CDbl(reader("Lager2"))
                Artikelliste(index).Lager3 = CDbl(reader("Lager3"))
                Artikelliste(index).Mindestlagerstand = CDbl(reader("Mindestlagerstand"))
                Artikelliste(index).LagerstandInfo = reader("LagerstandInfo") & ""
                Artikelliste(index).LagerstandAufTaste = CBool(reader("LagerstandAufTaste"))
                Artikelliste(index).Gebinde = reader("Gebinde") & ""
                Artikelliste(index).Gutschein = CBool(reader("Gutschein"))
                Artikelliste(index).Modifikator = CBool(reader("Modifikator"))
                Artikelliste(index).Schankanlagennummer = reader("Schankanlagennummer") & ""
                Artikelliste(index).AllergeneInfo = reader("AllergeneInfo") & ""

                Artikelliste(index).Folgeartikel = reader("Folgeartikel") & ""
                Artikelliste(index).FolgeartikelOpt = reader("FolgeartikelOpt") & ""
                Artikelliste(index).NurFolgeArtikel = CBool(reader("NurFolgeArtikel"))
                Artikelliste(index).KuechenDisplay = CBool(reader("KuechenDisplay"))

                Artikelliste(index).MengenStaffel = CDbl(reader("MengenStaffel"))
                Artikelliste(index).MengenProzent = CDbl(reader("MengenProzent"))

                ' Advanced after each row, so after the loop index is one past the last written
                ' slot.
                index += 1
            End While
            ' Example: three rows fill slots 1 to 3 and leave index at 4, which is stored here; an
            ' empty result stores 1.
            MaxArtikelAnzahlLoaded = index
            reader.Close()
            ArtikelOleDbConnection.Close()
        Else
            ' Jet OLE DB binds "?" placeholders by position, so the parameter name given below is
            ' not what matches it; only the order of parameters counts.
            ArtikelOleDbCommand.CommandText = "SELECT * FROM artikel where Artikelnummer=?"
            ArtikelOleDbCommand.Parameters.AddWithValue("@Artikelnummer", Artikelnummer)
            ArtikelOleDbConnection.Open()

            Dim reader As OleDbDataReader = ArtikelOleDbCommand.ExecuteReader()
            ' The target slot is chosen by the caller, and there is no ReDim here, so every other
            ' entry of Artikelliste is left as it was.
            index = Artikelindex
            ' If no row matches, the slot keeps its old contents; if several rows share the
            ' number, each overwrites the same slot and the last one read remains.
            While reader.Read()
                Artikelliste(index).Artikelnummer = reader("Artikelnummer")
                Artikelliste(index).Artikelbezeichnung = reader("Artikelbezeichnung")
                ' As in the full load, the other text columns tolerate Null through & "".
                Artikelliste(index).Artikelgruppe = reader("Artikelgruppe") & ""
                Artikelliste(index).Speisenfolge = reader("Speisenfolge") & ""
                Artikelliste(index).Zusatztext = reader("Zusatztext") & ""
                Artikelliste(index).EAN = reader("EAN") & ""
                Artikelliste(index).FarbeGroesseInfo = reader("FarbeGroesseInfo") & ""
                Artikelliste(index).Bondrucker1 = reader("Bondrucker1") & ""
                Artikelliste(index).Bondrucker2 = reader("Bondrucker2") & ""
                Artikelliste(index).Preis1 = CDbl(reader("Preis1"))
                Artikelliste(index).Preis2 = CDbl(reader("Preis2"))
                Artikelliste(index).Preis3 = CDbl(reader("Preis3"))
                Artikelliste(index).Preis4 = CDbl(reader("Preis4"))
                Artikelliste(index).Preis5 = CDbl(reader("Preis5"))
                Artikelliste(index).Preis6 = CDbl(reader("Preis6"))
                Artikelliste(index).Steuer1 = CDbl(reader("Steuer1"))
                Artikelliste(index).Steuer2 = CDbl(reader("Steuer2"))
                Artikelliste(index).Steuer3 = CDbl(reader("Steuer3"))
                Artikelliste(index).Steuer4 = CDbl(reader("Steuer4"))
                Artikelliste(index).Steuer5 = CDbl(reader("Steuer5"))
                Artikelliste(index).Steuer6 = CDbl(reader("Steuer6"))
                Artikelliste(index).EK = CDbl(reader("EK"))
                Artikelliste(index).VariablerVerkaufspreis = CBool(reader("VariablerVerkaufspreis"))
                Artikelliste(index).Lieferant = reader("Lieferant") & ""
                Artikelliste(index).Lager1 = CDbl(reader("Lager1"))
                Artikelliste(index).Lager2 = CDbl(reader("Lager2"))
                Artikelliste(index).Lager3 = CDbl(reader("Lager3"))
                Artikelliste(index).Mindestlagerstand = CDbl(reader("Mindestlagerstand"))
                Artikelliste(index).LagerstandInfo = reader("LagerstandInfo") & ""
                Artikelliste(index).LagerstandAufTaste = CBool(reader("LagerstandAufTaste"))
                Artikelliste(index).Gebinde = reader("Gebinde") & ""
                Artikelliste(index).Gutschein = CBool(reader("Gutschein"))
                Artikelliste(index).Modifikator = CBool(reader("Modifikator"))
                Artikelliste(index).Schankanlagennummer = reader("Schankanlagennummer") & ""
                Artikelliste(index).AllergeneInfo = reader("AllergeneInfo") & ""

                Artikelliste(index).Folgeartikel = reader("Folgeartikel") & ""
                Artikelliste(index).FolgeartikelOpt = reader("FolgeartikelOpt") & ""
                Artikelliste(index).NurFolgeArtikel = CBool(reader("NurFolgeArtikel"))
                Artikelliste(index).KuechenDisplay = CBool(reader("KuechenDisplay"))

                Artikelliste(index).MengenStaffel = CDbl(reader("MengenStaffel"))
                Artikelliste(index).MengenProzent = CDbl(reader("MengenProzent"))
            End While
            ' MaxArtikelAnzahlLoaded is not changed in this branch, so a slot at or beyond it is
            ' not counted as loaded.
            reader.Close()
            ArtikelOleDbConnection.Close()
        End If

    End Sub
    ''' <summary>
    ''' Fills Bediener from the bediener table. The array is cleared first, so a slot whose row has
    ''' been deleted is left empty. If User.mdb is missing, nothing changes.
    ''' </summary>
    Public Sub LadeBedienerDatenbank()
        ' Same existence check as for Artikel.mdb, run before any database access.
        Dim UserDBfi As New System.IO.FileInfo(System.IO.Path.Combine(My.Settings.flexX_Datenverzeichnis, "User.mdb"))
        If Not UserDBfi.Exists = True Then
            MsgBox("User.mdb im angegebenen Verzeichnis nicht gefunden!")
            Exit Sub
        End If

        Dim UserOleDbConnection As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" & Path.Combine(My.Settings.flexX_Datenverzeichnis, "User.mdb") & "; Jet OLEDB:Database Password=;")
        Dim UserOleDbCommand As New OleDbCommand
        UserOleDbCommand.Connection = UserOleDbConnection
        ' No ORDER BY is used, since rows are placed by their ID column rather than by reading
        ' order.
        UserOleDbCommand.CommandText = "select * from bediener"
        UserOleDbConnection.Open()
        Dim UserReader As OleDbDataReader = UserOleDbCommand.ExecuteReader()
        ReDim Bediener(MaxBedienerAnzahlEver)
        ' Holds the row's ID column, which chooses the array slot; it is distinct from the
        ' Benutzer_ID column stored in the structure.
        Dim BenutzerID As Integer
        While UserReader.Read()
            ' A row whose ID is outside 0 to 201 cannot be placed in Bediener, and two rows with
            ' the same ID write to one slot, the later one winning.
            BenutzerID = UserReader("ID")

            Bediener(BenutzerID).Benutzer_ID = UserReader("Benutzer_ID")
            Bediener(BenutzerID).Name = UserReader("Name")
            ' The login codes and Name are assigned without & "", so these columns need values;
            ' the memo fields below accept Null and become "".
            Bediener(BenutzerID).AnmeldeCode1 = UserReader("AnmeldeCode1")
            Bediener(BenutzerID).AnmeldeCode2 = UserReader("AnmeldeCode2")
            Bediener(BenutzerID).AnmeldeCode3 = UserReader("AnmeldeCode3")
            Bediener(BenutzerID).BenutzerBild_memo = UserReader("BenutzerBild_memo") & ""
            Bediener(BenutzerID).Finger1_memo = UserReader("Finger1_memo") & ""
            Bediener(BenutzerID).Finger2_memo = UserReader("Finger2_memo") & ""
            Bediener(BenutzerID).Finger3_memo = UserReader("Finger3_memo") & ""


            ' These flags are assigned straight from the column without CBool and rely on VB's
            ' implicit conversion of the column value to Boolean or Integer.
            Bediener(BenutzerID).ManagerRecht = UserReader("ManagerRecht")
            Bediener(BenutzerID).gesperrt = UserReader("gesperrt")
            Bediener(BenutzerID).StornoRecht = UserReader("Stornorecht")
            Bediener(BenutzerID).PreisAenderungsRecht = UserReader("PreisAenderungsRecht")
            Bediener(BenutzerID).TagesAbschlussRecht = UserReader("TagesAbschlussRecht")
            Bediener(BenutzerID).MonatsAbschlussRecht = UserReader("MonatsAbschlussRecht")
            Bediener(BenutzerID).BerichteRecht = UserReader("BerichteRecht")
            Bediener(BenutzerID).LagerzugangsRecht = UserReader("LagerzugangsRecht")
            Bediener(BenutzerID).TischrueckholungsRecht = UserReader("TischrueckholungsRecht")
            Bediener(BenutzerID).ArtikelAenderungsRecht = UserReader("ArtikelAenderungsRecht")
            Bediener(BenutzerID).BenutzerSetupRecht = UserReader("BenutzerSetupRecht")
            Bediener(BenutzerID).UmsatzanzeigeRecht = UserReader("UmsatzanzeigeRecht")
            Bediener(BenutzerID).AlleTischnummernRecht = UserReader("AlleTischnummernRecht")
            Bediener(BenutzerID).Sonderberechtigung1 = UserReader("Sonderberechtigung1")
            Bediener(BenutzerID).Sonderberechtigung2 = UserReader("Sonderberechtigung2")
            Bediener(BenutzerID).Sonderberechtigung3 = UserReader("Sonderberechtigung3")
            Bediener(BenutzerID).Revierzwang = UserReader("Revierzwang")
            Bediener(BenutzerID).RevierzwangVonTisch = UserReader("RevierzwangVonTisch")
            Bediener(BenutzerID).RevierzwangBisTisch = UserReader("RevierzwangBisTisch")

            Bediener(BenutzerID).SofortstornoVerbieten = UserReader("SofortstornoVerbieten")
            Bediener(BenutzerID).IstNurManager = UserReader("IstNurManager")
            Bediener(BenutzerID).Provision = UserReader("Provision")

            ' Rights are expanded for managers first and stripped for locked users afterwards, so
            ' in the stored entry the locked rules win over the manager rules.
            If Bediener(BenutzerID).ManagerRecht Then
                ' Example: a row with ManagerRecht = True and StornoRecht = False ends with
                ' StornoRecht = True, and Revierzwang and SofortstornoVerbieten end False whatever
                ' the table says.
                Bediener(BenutzerID).StornoRecht = True
                Bediener(BenutzerID).PreisAenderungsRecht = True
                Bediener(BenutzerID).TagesAbschlussRecht = True
                Bediener(BenutzerID).MonatsAbschlussRecht = True
                Bediener(BenutzerID).BerichteRecht = True
                Bediener(BenutzerID).LagerzugangsRecht = True
                Bediener(BenutzerID).TischrueckholungsRecht = True
                Bediener(BenutzerID).ArtikelAenderungsRecht = True
                Bediener(BenutzerID).BenutzerSetupRecht = True
                Bediener(BenutzerID).UmsatzanzeigeRecht = True
                Bediener(BenutzerID).AlleTischnummernRecht = True
                Bediener(BenutzerID).Sonderberechtigung1 = True
                Bediener(BenutzerID).Sonderberechtigung2 = True
                Bediener(BenutzerID).Sonderberechtigung3 = True
                Bediener(BenutzerID).Revierzwang = False
                Bediener(BenutzerID).SofortstornoVerbieten = False
            End If

            ' Example: a row that is both manager and gesperrt ends with every right False and
            ' Revierzwang and SofortstornoVerbieten True, while the ManagerRecht field itself
            ' still holds True.
            If Bediener(BenutzerID).gesperrt Then
                Bediener(BenutzerID).StornoRecht = False
                Bediener(BenutzerID).PreisAenderungsRecht = False
                Bediener(BenutzerID).TagesAbschlussRecht = False
                Bediener(BenutzerID).MonatsAbschlussRecht = False
                Bediener(BenutzerID).BerichteRecht = False
                Bediener(BenutzerID).LagerzugangsRecht = False
                Bediener(BenutzerID).TischrueckholungsRecht = False
                Bediener(BenutzerID).ArtikelAenderungsRecht = False
                Bediener(BenutzerID).BenutzerSetupRecht = False
                Bediener(BenutzerID).UmsatzanzeigeRecht = False
                Bediener(BenutzerID).AlleTischnummernRecht = False
                Bediener(BenutzerID).Sonderberechtigung1 = False
                Bediener(BenutzerID).Sonderberechtigung2 = False
                Bediener(BenutzerID).Sonderberechtigung3 = False
                ' Only the flag is forced; RevierzwangVonTisch and RevierzwangBisTisch keep the
                ' values read from the table.
                Bediener(BenutzerID).Revierzwang = True
                Bediener(BenutzerID).SofortstornoVerbieten = True
                ' IstNurManager is cleared only for locked users; the manager block above leaves
                ' it as read.
                Bediener(BenutzerID).IstNurManager = False
            End If

            ' Read after both adjustment blocks, so neither the manager nor the locked rule
            ' changes this flag.
            Bediener(BenutzerID).ArbeitsZeitAngemeldet = UserReader("ArbeitsZeitAngemeldet")
            ' A Null date becomes "" here, and LetzteAenderung then stays at its default.
            ' Otherwise the text is converted back to Date under the current culture.
            If UserReader("LetzteAenderung") & "" <> "" Then
                Bediener(BenutzerID).LetzteAenderung = UserReader("LetzteAenderung") & ""
            End If
        End While
        ' The reader is closed before its connection, matching the order used in
        ' LadeArtikelDatenbank.
        UserReader.Close()
        UserOleDbConnection.Close()

    End Sub
End Module
